Option Explicit On

Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Public Class caredesk_pendingprocedure_aspx
    Inherits Global.CareDesk_PendingProcedure
    Implements System.Web.SessionState.IRequiresSessionState

    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/CareDesk/PendingProcedure.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            Dim dependencies(1) As String
            dependencies(0) = "~/CareDesk/PendingProcedure.aspx"
            dependencies(1) = "~/CareDesk/PendingProcedure.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control2() As HtmlTitle
        Dim __ctrl As New HtmlTitle()
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl("Pending Procedure"))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As HtmlLink
        Dim __ctrl As New HtmlLink()
        __ctrl.Href = "../css/EMRPatientRecord.css"
        CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As HtmlLink
        Dim __ctrl As New HtmlLink()
        __ctrl.Href = "../css/NSStyle.css"
        CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control5() As HtmlLink
        Dim __ctrl As New HtmlLink()
        __ctrl.Href = "../css/EMRStyle.css"
        CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As HtmlLink
        Dim __ctrl As New HtmlLink()
        __ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
        CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As HtmlLink
        Dim __ctrl As New HtmlLink()
        __ctrl.Href = "../CSS/jquery.datetimepicker.css"
        CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHead1() As HtmlHead
        Dim __ctrl As New HtmlHead("head")
        Me.Head1 = __ctrl
        __ctrl.ID = "Head1"
        Dim title As HtmlTitle = __BuildControl__control2()
        Dim link1, link2, link3, link4, link5 As HtmlLink
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(title)
        link1 = __BuildControl__control3()
        __parser.AddParsedSubObject(link1)
        link2 = __BuildControl__control4()
        __parser.AddParsedSubObject(link2)
        link3 = __BuildControl__control5()
        __parser.AddParsedSubObject(link3)
        link4 = __BuildControl__control6()
        __parser.AddParsedSubObject(link4)
        link5 = __BuildControl__control7()
        __parser.AddParsedSubObject(link5)
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderHead1))
        Return __ctrl
    End Function

    Private Sub __RenderHead1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        parameterContainer.Controls(0).RenderControl(__w)
        parameterContainer.Controls(1).RenderControl(__w)
        parameterContainer.Controls(2).RenderControl(__w)
        parameterContainer.Controls(3).RenderControl(__w)
        parameterContainer.Controls(4).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 0, 695, True)
        parameterContainer.Controls(5).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 695, 4274, True)
        __w.Write(Session("UserCode"))
        __w.Write("';" & vbCrLf & "                var MHCode = '")
        __w.Write(Session("HoCode"))
        __w.Write("';" & vbCrLf & "                var EntryFrom = '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("Module")))
        Me.WriteUTF8ResourceString(__w, 4969, 4091, True)
        __w.Write(Session("usercode"))
        Me.WriteUTF8ResourceString(__w, 9060, 685, True)
        __w.Write(Session("usercode"))
        Me.WriteUTF8ResourceString(__w, 9745, 4686, True)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As ScriptManager
        Dim __ctrl As New ScriptManager()
        Me.ScriptManager1 = __ctrl
        __ctrl.ID = "ScriptManager1"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control8(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divLoadStatus"">" & vbCrLf & "                Processing.. Please Wait...</div>" & vbCrLf & "        "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivLoadMessage() As UpdateProgress
        Dim __ctrl As New UpdateProgress()
        Me.divLoadMessage = __ctrl
        __ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control8))
        __ctrl.ID = "divLoadMessage"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnremarks() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnremarks = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnremarks"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnBmcSlno() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnBmcSlno = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnBmcSlno"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnPdCode() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnPdCode = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnPdCode"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdndocode() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdndocode = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdndocode"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnParamData() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnParamData = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnParamData"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtFromDate() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        Me.txtFromDate = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtFromDate"
        __ctrl.MaxLength = 10
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Bill Date From")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlTxtptno() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        Me.Txtptno = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.Name = "txtPatientID"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "Txtptno"
        CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
        __ctrl.MaxLength = 10
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Patient ID")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtProcedure() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        Me.txtProcedure = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtProcedure"
        CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return alphabetOnly(event);")
        __ctrl.MaxLength = 20
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Procedure")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:85%;")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlOptPending() As HtmlInputRadioButton
        Dim __ctrl As New HtmlInputRadioButton()
        Me.OptPending = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "radio")
        __ctrl.ID = "OptPending"
        __ctrl.Checked = True
        __ctrl.Name = "OptPending"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlTxtToDate() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        Me.TxtToDate = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "TxtToDate"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Bill Date To")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        __ctrl.MaxLength = 70
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlTxtPtname() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        Me.TxtPtname = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "TxtPtname"
        CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
        __ctrl.MaxLength = 40
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Patient Name")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtDoctor() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        Me.txtDoctor = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtDoctor"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Doctor")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText clsDictList ")
        __ctrl.MaxLength = 30
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:85%;")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlOptCompleted() As HtmlInputRadioButton
        Dim __ctrl As New HtmlInputRadioButton()
        Me.OptCompleted = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "radio")
        __ctrl.ID = "OptCompleted"
        __ctrl.Name = "OptPending"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnSearch() As HtmlInputButton
        Dim __ctrl As New HtmlInputButton()
        Me.btnSearch = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        __ctrl.ID = "btnSearch"
        CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "R")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 5px; width: 100px;")
        __ctrl.Value = "Search [Alt+R]"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnClear() As HtmlInputButton
        Dim __ctrl As New HtmlInputButton()
        Me.btnClear = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        __ctrl.ID = "btnClear"
        CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "C")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 5px; width: 100px;")
        __ctrl.Value = "Clear [Alt+C]"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control9(ByVal __ctrl As Control)
        Dim fromDate As HtmlInputText
        Dim clearButton As HtmlInputButton
        Dim patientNo, procedure As HtmlInputText
        Dim pendingOption As HtmlInputRadioButton
        Dim toDate, patientName, doctor As HtmlInputText
        Dim completedOption As HtmlInputRadioButton
        Dim searchButton As HtmlInputButton
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14431, 559, True))
        fromDate = __BuildControltxtFromDate()
        __parser.AddParsedSubObject(fromDate)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14990, 276, True))
        patientNo = __BuildControlTxtptno()
        __parser.AddParsedSubObject(patientNo)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15266, 276, True))
        procedure = __BuildControltxtProcedure()
        __parser.AddParsedSubObject(procedure)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                " & vbCrLf & "                                " & vbCrLf & "                                <td style=""width:10%;text-align: left;"" >" & vbCrLf & "                                    "))
        pendingOption = __BuildControlOptPending()
        __parser.AddParsedSubObject(pendingOption)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15542, 457, True))
        toDate = __BuildControlTxtToDate()
        __parser.AddParsedSubObject(toDate)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15999, 278, True))
        patientName = __BuildControlTxtPtname()
        __parser.AddParsedSubObject(patientName)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16277, 307, True))
        doctor = __BuildControltxtDoctor()
        __parser.AddParsedSubObject(doctor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width:6%;text-align: left;""  >" & vbCrLf & "                                    " & vbCrLf & "                                        "))
        completedOption = __BuildControlOptCompleted()
        __parser.AddParsedSubObject(completedOption)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16584, 495, True))
        searchButton = __BuildControlbtnSearch()
        __parser.AddParsedSubObject(searchButton)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                        <tr>" & vbCrLf & "                        <td>" & vbCrLf & "                        "))
        clearButton = __BuildControlbtnClear()
        __parser.AddParsedSubObject(clearButton)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel1() As UpdatePanel
        Dim __ctrl As New UpdatePanel()
        Me.UpdatePanel1 = __ctrl
        __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
        __ctrl.ID = "UpdatePanel1"
        __ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control11(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17079, 2450, True))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control13() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                                            <tr class=""tr"">" & vbCrLf & "                                                                <td>" & vbCrLf & "                                                                    ")
        __ctrl.SetStaticString(1, vbCrLf & "                                                                </td>" & vbCrLf & "                                                                <td>" & vbCrLf & "                                                                    ")
        AddHandler __ctrl.DataBinding, AddressOf __DataBind__control13
        Return __ctrl
    End Function

    Public Sub __DataBind__control13(ByVal sender As Object, ByVal e As EventArgs)
        Dim Container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Container = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As Label
        Dim __ctrl As New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblDate"
        AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control14
        Return __ctrl
    End Function

    Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As EventArgs)
        Dim Container As RepeaterItem
        Dim target As Label = CType(sender, Label)
        Container = CType(target.BindingContainer, RepeaterItem)
        target.Text = Convert.ToString(Format(Container.DataItem("LstDate"), "dd/MM/yyyy hh:mm:ss tt"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As Label
        Dim __ctrl As New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblPtno"
        AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control15
        Return __ctrl
    End Function

    Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
        Dim Container As RepeaterItem
        Dim target As Label = CType(sender, Label)
        Container = CType(target.BindingContainer, RepeaterItem)
        target.Text = Convert.ToString(Container.DataItem("PT_NO"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control16() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hidDoctorCode"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control16
        Return __ctrl
    End Function

    Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
        Dim Container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("do_code"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hidBmcSlno"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control17
        Return __ctrl
    End Function

    Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
        Dim Container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("bmc_slno"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As Label
        Dim __ctrl As New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "LblPtName"
        AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control18
        Return __ctrl
    End Function

    Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
        Dim Container As RepeaterItem
        Dim target As Label = CType(sender, Label)
        Container = CType(target.BindingContainer, RepeaterItem)
        target.Text = Convert.ToString(Container.DataItem("ptname"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control19() As Label
        Dim __ctrl As New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblAge"
        AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control19
        Return __ctrl
    End Function

    Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
        Dim Container As RepeaterItem
        Dim target As Label = CType(sender, Label)
        Container = CType(target.BindingContainer, RepeaterItem)
        target.Text = Convert.ToString(Container.DataItem("age"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As Label
        Dim __ctrl As New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblSex"
        AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control20
        Return __ctrl
    End Function

    Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
        Dim Container As RepeaterItem
        Dim target As Label = CType(sender, Label)
        Container = CType(target.BindingContainer, RepeaterItem)
        target.Text = Convert.ToString(Container.DataItem("Sex"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control21() As Label
        Dim __ctrl As New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblDoctor"
        AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control21
        Return __ctrl
    End Function

    Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
        Dim Container As RepeaterItem
        Dim target As Label = CType(sender, Label)
        Container = CType(target.BindingContainer, RepeaterItem)
        target.Text = Convert.ToString(Container.DataItem("Doc_Name"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control12(ByVal __ctrl As Control)
        Dim rowNumber As DataBoundLiteralControl = __BuildControl__control13()
        Dim dateLabel, patientNoLabel As Label
        Dim doctorCodeHidden, bmcSlnoHidden As HtmlInputHidden
        Dim patientNameLabel, ageLabel, sexLabel, doctorLabel As Label
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(rowNumber)
        dateLabel = __BuildControl__control14()
        __parser.AddParsedSubObject(dateLabel)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                </td>" & vbCrLf & "                                                                <td>" & vbCrLf & "                                                                    "))
        patientNoLabel = __BuildControl__control15()
        __parser.AddParsedSubObject(patientNoLabel)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        doctorCodeHidden = __BuildControl__control16()
        __parser.AddParsedSubObject(doctorCodeHidden)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        bmcSlnoHidden = __BuildControl__control17()
        __parser.AddParsedSubObject(bmcSlnoHidden)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                </td>" & vbCrLf & "                                                                <td>" & vbCrLf & "                                                                    "))
        patientNameLabel = __BuildControl__control18()
        __parser.AddParsedSubObject(patientNameLabel)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                </td>" & vbCrLf & "                                                                <td>" & vbCrLf & "                                                                    "))
        ageLabel = __BuildControl__control19()
        __parser.AddParsedSubObject(ageLabel)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                </td>" & vbCrLf & "                                                                <td>" & vbCrLf & "                                                                    "))
        sexLabel = __BuildControl__control20()
        __parser.AddParsedSubObject(sexLabel)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                </td>" & vbCrLf & "                                                                <td>" & vbCrLf & "                                                                    "))
        doctorLabel = __BuildControl__control21()
        __parser.AddParsedSubObject(doctorLabel)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                </td>" & vbCrLf & "                                                            </tr>" & vbCrLf & "                                                        "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control22(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </table>"))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrptProcReq() As Repeater
        Dim __ctrl As New Repeater()
        Me.rptProcReq = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11))
        __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control12))
        __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control22))
        __ctrl.ID = "rptProcReq"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control10(ByVal __ctrl As Control)
        Dim repeater As Repeater
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19529, 553, True))
        repeater = __BuildControlrptProcReq()
        __parser.AddParsedSubObject(repeater)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </div>" & vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    </table>" & vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control24() As AsyncPostBackTrigger
        Dim __ctrl As New AsyncPostBackTrigger()
        __ctrl.ControlID = "btnSearch"
        __ctrl.EventName = "ServerClick"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control25() As AsyncPostBackTrigger
        Dim __ctrl As New AsyncPostBackTrigger()
        __ctrl.ControlID = "btnClear"
        __ctrl.EventName = "ServerClick"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control23(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim searchTrigger As AsyncPostBackTrigger = __BuildControl__control24()
        __ctrl.Add(searchTrigger)
        Dim clearTrigger As AsyncPostBackTrigger = __BuildControl__control25()
        __ctrl.Add(clearTrigger)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlupdPanel1() As UpdatePanel
        Dim __ctrl As New UpdatePanel()
        Me.updPanel1 = __ctrl
        __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10))
        __ctrl.ID = "updPanel1"
        __ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
        TryCast(CObj(__ctrl), IAttributeAccessor)?.SetAttribute("style", "width: 100%;")
        __BuildControl__control23(__ctrl.Triggers)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlApprovalDiv() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.ApprovalDiv = __ctrl
        __ctrl.ID = "ApprovalDiv"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "box-sizing: border-box; z-index: 1000; width: 99.5%;" & vbCrLf & "                background-color: #f1f1f1;")
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnClose() As HtmlInputButton
        Dim __ctrl As New HtmlInputButton()
        Me.btnClose = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        __ctrl.ID = "btnClose"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: normal;" & vbCrLf & "            min-width: 100px; height: 30px;")
        __ctrl.Value = "Close [Alt+O]"
        CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "O")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlform1() As HtmlForm
        Dim __ctrl As New HtmlForm()
        Me.form1 = __ctrl
        __ctrl.ID = "form1"
        Dim scriptManager As ScriptManager
        Dim approval As HtmlGenericControl
        Dim closeButton As HtmlInputButton
        Dim loadMessage As UpdateProgress
        Dim remarksHidden, bmcSlnoHidden, pdCodeHidden, doCodeHidden, paramDataHidden As HtmlInputHidden
        Dim searchPanel, resultPanel As UpdatePanel
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        scriptManager = __BuildControlScriptManager1()
        __parser.AddParsedSubObject(scriptManager)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        loadMessage = __BuildControldivLoadMessage()
        __parser.AddParsedSubObject(loadMessage)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""LoadingImage"" style=""display: none;"">" & vbCrLf & "        <img src=""../Img/PageLoader.gif"" alt=""Loading..."" />" & vbCrLf & "    </div>" & vbCrLf & "    "))
        remarksHidden = __BuildControlhdnremarks()
        __parser.AddParsedSubObject(remarksHidden)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        bmcSlnoHidden = __BuildControlhdnBmcSlno()
        __parser.AddParsedSubObject(bmcSlnoHidden)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        pdCodeHidden = __BuildControlhdnPdCode()
        __parser.AddParsedSubObject(pdCodeHidden)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        doCodeHidden = __BuildControlhdndocode()
        __parser.AddParsedSubObject(doCodeHidden)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        paramDataHidden = __BuildControlhdnParamData()
        __parser.AddParsedSubObject(paramDataHidden)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20082, 292, True))
        searchPanel = __BuildControlUpdatePanel1()
        __parser.AddParsedSubObject(searchPanel)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20374, 282, True))
        resultPanel = __BuildControlupdPanel1()
        __parser.AddParsedSubObject(resultPanel)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20656, 299, True))
        approval = __BuildControlApprovalDiv()
        __parser.AddParsedSubObject(approval)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20955, 440, True))
        closeButton = __BuildControlbtnClose()
        __parser.AddParsedSubObject(closeButton)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As caredesk_pendingprocedure_aspx)
        Me.InitializeCulture()
        Dim head As HtmlHead
        Dim form As HtmlForm
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
        head = __BuildControlHead1()
        __parser.AddParsedSubObject(head)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body style=""overflow-y:hidden;"">" & vbCrLf & "    "))
        form = __BuildControlform1()
        __parser.AddParsedSubObject(form)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Me.Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return -736190927
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
