Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class mrd_chartissue_aspx
        Inherits Global.OP_ChartIssue

        Private Shared __initialized As Boolean
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/MRD/ChartIssue.aspx"
            If Not __initialized Then
                Dim dependencies(1) As String
                dependencies(0) = "~/MRD/ChartIssue.aspx"
                dependencies(1) = "~/MRD/ChartIssue.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(__ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divLoadStatus"">" & vbCrLf & "                        Processing.. Please Wait..." & vbCrLf & "                    </div>" & vbCrLf & "        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            divLoadMessage = ctrl
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidOpnKey() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidOpnKey = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidOpnKey"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidMode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidMode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidMode"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlselsingle() As HtmlInputRadioButton
            Dim ctrl As New HtmlInputRadioButton()
            selsingle = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ctrl.Name = "optPending"
            ctrl.ID = "selsingle"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlselmultiple() As HtmlInputRadioButton
            Dim ctrl As New HtmlInputRadioButton()
            selmultiple = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ctrl.Name = "optPending"
            ctrl.ID = "selmultiple"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientID() As TextBox
            Dim ctrl As New TextBox()
            txtPatientID = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtPatientID"
            ctrl.MaxLength = 10
            ctrl.Text = ""
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "PatientID")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 150px;")
            ctrl.TabIndex = 1
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnAdd() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnAdd = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnAdd"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.Value = "Add Patient"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height:35PX; width:100PX;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivimgSearch() As HtmlButton
            Dim ctrl As New HtmlButton()
            divimgSearch = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divimgSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "6")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "h")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px;height:35px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Search Patient")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                          Show[Alt+H] "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrrcanc() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("span")
            rrcanc = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "rrcanc"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center; color: Red; font-size: 19px;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchtdate() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            chtdate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "chtdate"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "ValueText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight:bold; display:none")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        18/11/20104"))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchtTime() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            chtTime = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "chtTime"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "ValueText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight:bold;display:none")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnedit() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnedit = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnedit"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnrrcancel() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnrrcancel = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnrrcancel"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnoucdesc() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnoucdesc = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnoucdesc"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdndesc() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdndesc = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdndesc"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnrrslno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnrrslno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnrrslno"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnyear() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnyear = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnyear"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnmonths() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnmonths = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnmonths"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdndays() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdndays = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdndays"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdndob() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdndob = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdndob"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnselection() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnselection = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnselection"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivPatinfo() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            DivPatinfo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "DivPatinfo"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 3px; width: 100%; margin-right: 10px;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                        "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(__ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "<table>" & vbCrLf & "<thead><tr><th>Sl No</th><th>Patient ID</th><th>Patient Name</th><th>Age / Gender</th><th>DOB</th><th>Address</th><th></th></tr></thead>" & vbCrLf & "<tbody>"))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                    <tr class='odd'>" & vbCrLf & "                                                        <td class=''>" & vbCrLf & "                                                           ")
            ctrl.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control6
            Return ctrl
        End Function

        Public Sub __DataBind__control6(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdlslno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control7
            Return ctrl
        End Function

        Public Sub __DataBinding__control7(sender As Object, e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td class=''>" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control8
            Return ctrl
        End Function

        Public Sub __DataBind__control8(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("Patient_ID"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnPatientID"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control9
            Return ctrl
        End Function

        Public Sub __DataBinding__control9(sender As Object, e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("Patient_ID"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td class=''>" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control10
            Return ctrl
        End Function

        Public Sub __DataBind__control10(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Net.WebUtility.HtmlEncode(Convert.ToString(container.DataItem("Patient_Name"), CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnPatientname"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control11
            Return ctrl
        End Function

        Public Sub __DataBinding__control11(sender As Object, e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("Patient_Name"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td class=''>" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control12
            Return ctrl
        End Function

        Public Sub __DataBind__control12(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("AGE_GENDER"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnAGE"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control13
            Return ctrl
        End Function

        Public Sub __DataBinding__control13(sender As Object, e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("AGE_GENDER"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td class=''>" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control14
            Return ctrl
        End Function

        Public Sub __DataBind__control14(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("DOB"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnDOB"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control15
            Return ctrl
        End Function

        Public Sub __DataBinding__control15(sender As Object, e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("DOB"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td class='' >" & vbCrLf & "                                                             ")
            ctrl.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control16
            Return ctrl
        End Function

        Public Sub __DataBind__control16(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Net.WebUtility.HtmlEncode(Convert.ToString(container.DataItem("Address"), CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnAddress"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control17
            Return ctrl
        End Function

        Public Sub __DataBinding__control17(sender As Object, e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("Address"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/clear.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px;margin-top:0px;")
            ctrl.CommandName = "DeleteRow"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "imgDelete"
            ctrl.ToolTip = "Cancel Visit"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control18
            Return ctrl
        End Function

        Public Sub __DataBinding__control18(sender As Object, e As EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = Convert.ToString(container.DataItem("Patient_ID"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(__ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.__BuildControl__control6())
            parser.AddParsedSubObject(Me.__BuildControl__control7())
            parser.AddParsedSubObject(Me.__BuildControl__control8())
            parser.AddParsedSubObject(Me.__BuildControl__control9())
            parser.AddParsedSubObject(Me.__BuildControl__control10())
            parser.AddParsedSubObject(Me.__BuildControl__control11())
            parser.AddParsedSubObject(Me.__BuildControl__control12())
            parser.AddParsedSubObject(Me.__BuildControl__control13())
            parser.AddParsedSubObject(Me.__BuildControl__control14())
            parser.AddParsedSubObject(Me.__BuildControl__control15())
            parser.AddParsedSubObject(Me.__BuildControl__control16())
            parser.AddParsedSubObject(Me.__BuildControl__control17())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                             " & vbCrLf & "                                                        <td class=''>" & vbCrLf & "                                                            "))
            parser.AddParsedSubObject(Me.__BuildControl__control18())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(__ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </tbody> </table>" & vbCrLf & "                                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptPatientDetails() As Repeater
            Dim ctrl As New Repeater()
            rptPatientDetails = ctrl
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control4))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control5))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control19))
            ctrl.ID = "rptPatientDetails"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPatientsDetails() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            PatientsDetails = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "PatientsDetails"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "max-height: 187px; width: 99%; margin-top: 1px; overflow: auto;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            parser.AddParsedSubObject(Me.__BuildControlrptPatientDetails())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtsalut() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtsalut = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtsalut"
            ctrl.Value = ""
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 5%; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtname() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtname = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtname"
            ctrl.Value = ""
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 60%; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtyear() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtyear = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtyear"
            ctrl.Value = "17"
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 4%; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtmonth() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtmonth = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtmonth"
            ctrl.Value = "8"
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 4%; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtdays() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtdays = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtdays"
            ctrl.Value = "4"
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 4%; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtadd1() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtadd1 = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtadd1"
            ctrl.Value = ""
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 40%; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtadd2() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtadd2 = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtadd2"
            ctrl.Value = ""
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 40%; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtadd3() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtadd3 = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtadd3"
            ctrl.Value = ""
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 40%; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtadd4() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtadd4 = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtadd4"
            ctrl.Value = ""
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 40%; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtphone() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtphone = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtphone"
            ctrl.Value = ""
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 150px; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtpincode() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtpincode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtpincode"
            ctrl.Value = ""
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 150px; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblOutletTitle() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            lblOutletTitle = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lblOutletTitle"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "ValueText")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtoutlet() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtoutlet = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtoutlet"
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "2")
            ctrl.Value = ""
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnoucode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnoucode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnoucode"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtrequest() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtrequest = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtrequest"
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "3")
            ctrl.Value = ""
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            ctrl.MaxLength = 40
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDescription() As HtmlTextArea
            Dim ctrl As New HtmlTextArea()
            txtDescription = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "txtDescription"
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "4")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "")
            ctrl.Rows = 5
            CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "80")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 83.5%;height:130px;margin-top:5px; margin-bottom: 5px;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtatken() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtatken = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtatken"
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "5")
            ctrl.Value = ""
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%; font-size: 12px; text-align: left;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            ctrl.MaxLength = 40
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnChanged() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnChanged = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnChanged"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnNew() As HtmlButton
            Dim ctrl As New HtmlButton()
            BtnNew = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "BtnNew"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px;height:30px")
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "New Chart Issue")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        New"))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As HtmlButton
            Dim ctrl As New HtmlButton()
            btSave = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btSave"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "6")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "s")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px;height:30px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Save Chart Issue")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        Save[Alt+S]"))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtDelete() As Button
            Dim ctrl As New Button()
            btDelete = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btDelete"
            ctrl.AccessKey = "l"
            ctrl.CssClass = "NewButton"
            ctrl.TabIndex = 7
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px;height:30px;")
            ctrl.Text = "Delete[Alt+L]"
            ctrl.ToolTip = "Delete Chart Issue"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnadvsav() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnadvsav = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnadvsav"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.Value = "button"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(__ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControlhidOpnKey())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControlhidMode())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "<h3>Chart Issue</h3>" & vbCrLf & "<table>" & vbCrLf & "<tr>" & vbCrLf & "<td colspan=""5"">"))
            parser.AddParsedSubObject(Me.__BuildControlselsingle())
            parser.AddParsedSubObject(New LiteralControl("<label for=""selsingle"" style=""cursor: pointer;"">Single</label>" & vbCrLf & "                                                            "))
            parser.AddParsedSubObject(Me.__BuildControlselmultiple())
            parser.AddParsedSubObject(New LiteralControl("<label for=""selmultiple"" style=""cursor: pointer;"">Multiple</label>" & vbCrLf & "</td>" & vbCrLf & "</tr>" & vbCrLf & "<tr>" & vbCrLf & "<td><label for=""txtPatientID"">Patient ID</label>" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControltxtPatientID())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td align=""left"" style=""width:20%;"">" & vbCrLf & "                                                         "))
            parser.AddParsedSubObject(Me.__BuildControlbtnAdd())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td align=""left"" style=""width:15%;"">" & vbCrLf & "                                                       " & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControldivimgSearch())
            parser.AddParsedSubObject(New LiteralControl("                             " & vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td >" & vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControlrrcanc())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "</td>" & vbCrLf & "</tr>" & vbCrLf & "</table>" & vbCrLf & "<div>" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControlchtdate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        " & vbCrLf & "                                                        &nbsp;"))
            parser.AddParsedSubObject(Me.__BuildControlchtTime())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        " & vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControlhdnedit())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControlhdnrrcancel())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControlhdnoucdesc())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControlhdndesc())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControlhdnrrslno())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControlhdnyear())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControlhdnmonths())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControlhdndays())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControlhdndob())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControlhdnselection())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "</div>" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControlDivPatinfo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            parser.AddParsedSubObject(Me.__BuildControlPatientsDetails())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "<div id=""divPatientFields"">" & vbCrLf & "<table>" & vbCrLf & "<tr>" & vbCrLf & "<td><label for=""txtname"">Name</label></td>" & vbCrLf & "<td>" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControltxtsalut())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControltxtname())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "</td>" & vbCrLf & "</tr>" & vbCrLf & "<tr>" & vbCrLf & "<td>Age</td>" & vbCrLf & "<td>" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControltxtyear())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        Years" & vbCrLf & "                                                    "))
            parser.AddParsedSubObject(Me.__BuildControltxtmonth())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        months" & vbCrLf & "                                                    "))
            parser.AddParsedSubObject(Me.__BuildControltxtdays())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "days" & vbCrLf & "</td>" & vbCrLf & "</tr>" & vbCrLf & "<tr>" & vbCrLf & "<td>Address</td>" & vbCrLf & "<td>" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControltxtadd1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControltxtadd2())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "<br />" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControltxtadd3())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControltxtadd4())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "</td>" & vbCrLf & "</tr>" & vbCrLf & "<tr>" & vbCrLf & "<td><label for=""txtphone"">Phone</label></td>" & vbCrLf & "<td>" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControltxtphone())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        <span class=""ValueText"" style=""text-align: right;"">PinCode</span>" & vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControltxtpincode())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "</td>" & vbCrLf & "</tr>" & vbCrLf & "</table>" & vbCrLf & "</div>" & vbCrLf & "<table>" & vbCrLf & "<tr>" & vbCrLf & "<td style=""width:20%;"">" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControllblOutletTitle())
            parser.AddParsedSubObject(New LiteralControl("     " & vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width:40%;"">" & vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControltxtoutlet())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            parser.AddParsedSubObject(Me.__BuildControlhdnoucode())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "</td>" & vbCrLf & "</tr>" & vbCrLf & "<tr>" & vbCrLf & "<td><label for=""txtrequest"">Requested By</label></td>" & vbCrLf & "<td>" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControltxtrequest())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "</td>" & vbCrLf & "</tr>" & vbCrLf & "<tr>" & vbCrLf & "<td><label for=""txtDescription"">Description</label></td>" & vbCrLf & "<td>" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControltxtDescription())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "</td>" & vbCrLf & "</tr>" & vbCrLf & "<tr>" & vbCrLf & "<td><label for=""txtatken"">Taken By</label></td>" & vbCrLf & "<td>" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControltxtatken())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "</td>" & vbCrLf & "</tr>" & vbCrLf & "</table>" & vbCrLf & "<div>" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControlhdnChanged())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlBtnNew())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlbtSave())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlbtDelete())
            parser.AddParsedSubObject(New LiteralControl("" & vbCrLf & "</div>" & vbCrLf & "<div>" & vbCrLf & ""))
            parser.AddParsedSubObject(Me.__BuildControlbtnadvsav())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <div id=""divconfirmation"" title=""Confirmation"" style=""width: 20%; text-align: center; padding-top: 3%; padding-bottom: 2%; font-size: 12px; font-weight: bold; display: none;"">" & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnadvsav"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "BtnNew"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(__ctrl As UpdatePanelTriggerCollection)
            __ctrl.Add(Me.__BuildControl__control21())
            __ctrl.Add(Me.__BuildControl__control22())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            UpdatePanel1 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            ctrl.ID = "UpdatePanel1"
            ctrl.ChildrenAsTriggers = True
            Me.__BuildControl__control20(ctrl.Triggers)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim ctrl As New HtmlForm()
            form1 = ctrl
            ctrl.ID = "form1"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "overflow: hidden;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlScriptManager1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControldivLoadMessage())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divMessage"" class=""divNormalMessage"" style=""display: none"">" & vbCrLf & "    </div>" & vbCrLf & "         <div id=""divErrorMessage"" style=""position: fixed; top: 50%; left: 50%;""> </div>" & vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlUpdatePanel1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(__ctrl As mrd_chartissue_aspx)
            Me.InitializeCulture()
            Dim form As HtmlForm = Me.__BuildControlform1()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(form)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(__w As HtmlTextWriter, parameterContainer As Control)
            __w.Write("<!DOCTYPE html>
<html>
<head>
<title>Chart Issue</title>
<script src=""../Scripts/jquery.min.js""></script>
<script>
")
            __w.Write("// The page's messages, shown in #divMessage once the page is there.
function ShowError(kind, message) {
    $(function () { $('#divMessage').text(kind + ': ' + message).show(); });
}
function callPage(method, data, done) {
    $.ajax({ type: 'POST', url: 'ChartIssue.aspx/' + method, data: JSON.stringify({ paramData: data }),
        contentType: 'application/json; charset=utf-8', dataType: 'json', success: function (r) { done(r.d); } });
}
// Enter in Patient ID, or the keydown the page triggers on arrival from a patient search.
$(document).on('keydown', '#txtPatientID', function (e) {
    if (e.which !== undefined && e.which !== 13) { return; }
    e.preventDefault();
    if ($('#selmultiple').is(':checked')) { $('#btnAdd').click(); return; }
    $('#divPatientFields input').val('');
    $('#DivPatinfo').html('');
    callPage('GetPatient', { ptno: $('#txtPatientID').val(), hocode: '")
            __w.Write(Session("HoCode"))
            __w.Write("' }, function (p) {
        if (p.ptno == '0') { ShowError('Warning', 'Patient id is invalid'); return; }
        if (p.Chartin == '1') { ShowError('Warning', 'Record is not available in chart room'); return; }
        $('#txtPatientID').val(p.ptno);
        $('#txtsalut').val(p.salu); $('#txtname').val(p.name);
        $('#txtyear').val(p.year); $('#txtmonth').val(p.month); $('#txtdays').val(p.day);
        $('#txtadd1').val(p.address1); $('#txtadd2').val(p.address2); $('#txtadd3').val(p.address3); $('#txtadd4').val(p.address4);
        $('#txtphone').val(p.mobile); $('#txtpincode').val(p.pincode);
        callPage('PatientDetails', { ptno: p.ptno, hocode: '")
            __w.Write(Session("HoCode"))
            __w.Write("' }, function (html) {
            if (html != 'E') { $('#DivPatinfo').html(html); }
        });
    });
});
$(document).on('click', '#selsingle', function () {
    $('#DivPatinfo, #divPatientFields').show(); $('#PatientsDetails, #btnAdd').hide();
});
$(document).on('click', '#selmultiple', function () {
    $('#DivPatinfo, #divPatientFields').hide(); $('#PatientsDetails, #btnAdd').show();
});
$(document).on('click', '#btSave', function (e) {
    e.preventDefault();
    $('#btnadvsav').click();
});
$(document).on('click', '#btDelete', function (e) {
    e.preventDefault();
    if (confirm('Cancel this chart issue?')) { $('#hdnedit').val('D'); $('#btnadvsav').click(); }
});
// The hospital's outlets (or departments), offered on txtoutlet; a name that matches sets hdnoucode.
var outlets = {};
$(function () {
    callPage('GetOutlets', { hocode: '")
            __w.Write(Session("HoCode"))
            __w.Write("' }, function (list) {
        outlets = list;
        $.each(list, function (code, name) { $('#outletList').append($('<option>').val(name)); });
    });
});
$(document).on('focus', '#txtoutlet', function () { $(this).attr('list', 'outletList'); });
$(document).on('input change', '#txtoutlet', function () {
    var text = $(this).val(), code = '';
    $.each(outlets, function (c, name) { if (name == text) { code = c; } });
    $('#hdnoucode').val(code);
});
</script>
</head>
<body>
<datalist id=""outletList""></datalist>
")
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf & vbCrLf & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -840165049
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class
End Namespace
