' Holds one audit entry as plain read-write properties with no checks or logic, so every value
' stays exactly as the code that fills it sets it.
Namespace Cylaza.Mediware.CAS.Domain
    ' One audit row (a row of app_log).
    Public Class ApplogDto
        Public Property APC_MODULE As String
        Public Property APC_DOCNO As String
        ''' <summary>
        ''' If never set, this non-nullable Date keeps Date.MinValue rather than Nothing.
        ''' </summary>
        Public Property APD_DOCDATE As Date
        Public Property APC_TYPE As String
        Public Property APC_BEFORE As String
        Public Property APC_ACTION As String
        Public Property APC_AFTER As String
        Public Property PT_NO As String
        Public Property US_CODE As String
        Public Property CREATED_US_CODE As String
        Public Property apc_mhcode As String
    End Class
End Namespace
