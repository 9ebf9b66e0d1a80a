Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports System.Globalization

Namespace ASP
''' <summary>
''' Builds and renders the control tree of ~/NS/NSMedRefundReq.aspx on top of NS_NSMedRefundReq.
''' Each control built here is stored in a field such as hdnIpNo, RptrMedlist or btSave. Those
''' fields are declared in the base class, and the page logic there reads them.
''' </summary>
Public Class ns_nsmedrefundreq_aspx
    Inherits NS_NSMedRefundReq
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Shared across all instances, so the string resource and dependency list are read once per
    ''' application domain, by the first instance built.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Assigned once from ReadStringResource and then passed to SetStringResourcePointer in
    ''' FrameworkInitialize for every instance. Each CreateResourceBasedLiteralControl and
    ''' WriteUTF8ResourceString call in this class reads its (offset, length) range from this one
    ''' object. It therefore has to hold a value before any control tree is built.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Holds the wrapped form of the two-entry path array built in the constructor.
    ''' FrameworkInitialize passes this same object to AddWrappedFileDependencies on every request,
    ''' so each instance registers the same pair of files.
    ''' </summary>
    Private Shared __fileDependencies As Object

    ''' <summary>
    ''' Runs once per page instance, and so once per request. The virtual path is set on every run.
    ''' The guarded block runs only while __initialized is still False, so later instances reuse the
    ''' shared resource and dependency objects instead of reading them again.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Sub New()
        ' Relative hrefs such as "../css/NSStyle.css" resolve against this path, so they point
        ' under ~/css/. Moving the page to another folder changes what they resolve to.
        Me.AppRelativeVirtualPath = "~/NS/NSMedRefundReq.aspx"
        ' Once the flag is True, this branch is skipped and both shared fields keep the values
        ' from the first pass. Nothing in this class sets the flag back to False.
        If Not __initialized Then
            ' The offsets used later in this class run from 0 to 13307+329 = 13636, and all of
            ' them index into the object returned here.
            __stringResource = Me.ReadStringResource()
            ' A VB array of upper bound 1 holds two entries: the markup file and this code file.
            Dim dependencies(1) As String
            ' The markup path comes first and matches the AppRelativeVirtualPath set above. The
            ' code file goes at index 1, the last slot of the array.
            dependencies(0) = "~/NS/NSMedRefundReq.aspx"
            dependencies(1) = "~/NS/NSMedRefundReq.aspx.vb"
            ' These files are wrapped as dependencies, so the compiled page is dropped when either
            ' of them changes.
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            ' Set only after both shared fields have been assigned, so the guard above is skipped
            ' only once __stringResource and __fileDependencies already hold values.
            __initialized = True
        End If
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            ' False means handlers such as Page_Load are not wired by name. Page events run only
            ' if NS_NSMedRefundReq attaches them with Handles or AddHandler.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Builds the title element with a single literal child that holds the page title, including
    ''' the trailing space. It becomes Controls(0) of the head, so __RenderHead1 writes it first.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control2() As HtmlTitle
        Dim ctrl As New HtmlTitle()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("MEDICINE REFUND REQUISITION "))
        Return ctrl
    End Function

    ''' <summary>
    ''' The seven link builders that follow differ only in Href. The rel and type values are set
    ''' through IAttributeAccessor, so they are written as plain attributes on each link tag.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As HtmlLink
        Dim ctrl As New HtmlLink()
        ' Becomes Controls(1) of the head, so this sheet is linked before NSStyle.css and
        ' EMRStyle.css. When selectors are equally specific, rules in a later sheet win over rules
        ' in this one.
        ctrl.Href = "../css/EMRPatientRecord.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As HtmlLink
        Dim ctrl As New HtmlLink()
        ' Becomes Controls(2) of the head and is linked right after the first stylesheet.
        ctrl.Href = "../css/NSStyle.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control5() As HtmlLink
        Dim ctrl As New HtmlLink()
        ' Becomes Controls(3) of the head.
        ctrl.Href = "../css/EMRStyle.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As HtmlLink
        Dim ctrl As New HtmlLink()
        ' Becomes Controls(4) of the head. Like the other hrefs, this path is relative to the page
        ' folder set in the constructor.
        ctrl.Href = "../CSS/jquery-DT-pagination.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As HtmlLink
        Dim ctrl As New HtmlLink()
        ' Becomes Controls(5) of the head. Its path goes into a jqueryui folder one level above
        ' the page folder.
        ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As HtmlLink
        Dim ctrl As New HtmlLink()
        ' Becomes Controls(6) of the head.
        ctrl.Href = "../CSS/jquery.datetimepicker.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control9() As HtmlLink
        Dim ctrl As New HtmlLink()
        ' Becomes Controls(7), the last child that __RenderHead1 writes by index before the script
        ' chunks start.
        ctrl.Href = "../CSS/jquery-DT-pagination.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    ''' <summary>
    ''' The head holds the title and seven stylesheet links in this order. __RenderHead1 renders
    ''' them by position, then writes the script text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlHead1() As HtmlHead
        ' The "head" tag name passed to the constructor makes the element render as a head tag.
        ' The field is assigned before the children are added, so Me.Head1 points at this same
        ' instance once the tree exists.
        Dim ctrl As New HtmlHead("head")
        Me.Head1 = ctrl
        ctrl.ID = "Head1"
        ' The eight AddParsedSubObject calls below append in order, which fixes indexes 0 to 7 as
        ' the title and then the seven links. __RenderHead1 depends on exactly that layout.
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.__BuildControl__control2())
        parser.AddParsedSubObject(Me.__BuildControl__control3())
        parser.AddParsedSubObject(Me.__BuildControl__control4())
        parser.AddParsedSubObject(Me.__BuildControl__control5())
        parser.AddParsedSubObject(Me.__BuildControl__control6())
        parser.AddParsedSubObject(Me.__BuildControl__control7())
        parser.AddParsedSubObject(Me.__BuildControl__control8())
        parser.AddParsedSubObject(Me.__BuildControl__control9())
        ' After this call the head writes its children only through __RenderHead1 instead of
        ' walking its Controls collection. A control added to Head1 at run time after these eight
        ' is therefore not written unless the delegate is changed to include it.
        ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderHead1))
        Return ctrl
    End Function

    ''' <summary>
    ''' Replaces the default rendering of the head. Controls(0) to Controls(7) must match the eight
    ''' AddParsedSubObject calls in __BuildControlHead1. If a head child is added or removed there,
    ''' this list must change the same way, or a child is skipped or the index throws.
    ''' </summary>
    Private Sub __RenderHead1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        ' parameterContainer is the head the delegate was set on, so Controls(0) is the title
        ' built by __BuildControl__control2.
        parameterContainer.Controls(0).RenderControl(__w)
        parameterContainer.Controls(1).RenderControl(__w)
        parameterContainer.Controls(2).RenderControl(__w)
        parameterContainer.Controls(3).RenderControl(__w)
        parameterContainer.Controls(4).RenderControl(__w)
        parameterContainer.Controls(5).RenderControl(__w)
        parameterContainer.Controls(6).RenderControl(__w)
        parameterContainer.Controls(7).RenderControl(__w)
        ' Resource chunks are (offset, length) pairs into one shared resource. The ranges used in
        ' this class sit back to back: 0+375=375, 375+2676=3051, 3051+633=3684, and on up to
        ' 13307+329. Changing one length means checking every offset after it.
        Me.WriteUTF8ResourceString(__w, 0, 375, True)
        ' Written with InvariantCulture, so the page always gets dd/MM/yyyy, e.g.
        ' "07/04/2025"-style day-first text, whatever the server culture.
        __w.Write(DateTime.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))
        ' Range 375+2676 = 3051, written straight after the date. Each value written between two
        ' chunks relies on the chunk before it for whatever opens around it and on the chunk after
        ' it for what closes it. A value cannot be moved without moving those chunk boundaries
        ' too.
        Me.WriteUTF8ResourceString(__w, 375, 2676, True)
        ' The value is escaped for a quoted script string, so quotes, backslashes and line breaks
        ' in it cannot end the string early. A missing IpNo writes nothing here.
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("IpNo")))
        ' Range 3051+633 = 3684, which ends just before the first ADecimal write.
        Me.WriteUTF8ResourceString(__w, 3051, 633, True)
        ' ADecimal is written with no encoding, so its text goes into the page exactly as its
        ' string form reads.
        __w.Write(ADecimal)
        ' Range 3684+223 = 3907 sits between the two ADecimal writes. Both writes put out the same
        ' value within one render.
        Me.WriteUTF8ResourceString(__w, 3684, 223, True)
        __w.Write(ADecimal)
        ' Range 3907+77 = 3984, which comes right before the first Pt_NO value.
        Me.WriteUTF8ResourceString(__w, 3907, 77, True)
        ' Request("Pt_NO") searches the query string first, then form fields, cookies and server
        ' variables. On a postback whose URL lacks Pt_NO, a form field or cookie of that name can
        ' supply the value instead.
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("Pt_NO")))
        ' This text closes the single-quoted script string, adds "&DoCode=" as a double-quoted
        ' literal, and opens a new single-quoted string. The chunk before it must therefore leave
        ' a single quote open. With Pt_NO=P1, DoCode=D2, IpNo=I3 the script sees 'P1' + "&DoCode="
        ' + 'D2' + "&ipno=" + 'I3'.
        __w.Write("' + ""&DoCode="" + '")
        ' If DoCode is absent, JavaScriptStringEncode receives Nothing and writes an empty string.
        ' The script then sees 'P1' + "&DoCode=" + '' + "&ipno=" + 'I3'.
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        ' The literal spells the key ipno in lower case, while this page reads IpNo. Request
        ' collections compare keys without regard to case, so a URL built from this text and sent
        ' back here is still found by Request("IpNo").
        __w.Write("' + ""&ipno="" + '")
        ' Writes the same IpNo value as the one after the chunk at 375 earlier in this method,
        ' encoded the same way.
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("IpNo")))
        ' Same three values in the same quoting pattern a second time. The chunk before and the
        ' chunk after must again open and close the single-quoted string around them.
        Me.WriteUTF8ResourceString(__w, 3984, 74, True)
        ' Second Pt_NO write, which follows the chunk 3984+74 = 4058.
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("Pt_NO")))
        __w.Write("' + ""&DoCode="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        __w.Write("' + ""&ipno="" + '")
        ' The last request value written in the head. Only the final script chunk comes after it.
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("IpNo")))
        ' 4058+6086 = 10144, which is the offset where the Repeater header chunk starts. The
        ' head's script ranges and the body ranges therefore sit back to back without overlapping.
        Me.WriteUTF8ResourceString(__w, 4058, 6086, True)
    End Sub

    ''' <summary>
    ''' Only the ID is set and the field assigned, so every other ScriptManager setting keeps its
    ''' default unless the base class changes it before rendering.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As ScriptManager
        Dim ctrl As New ScriptManager()
        Me.ScriptManager1 = ctrl
        ctrl.ID = "ScriptManager1"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden inputs such as this one are built inside UpdatePanel1's template. UpdatePanel is not
    ''' a naming container, so the rendered id stays hdnIpNo and script can find it by that id,
    ''' unlike the controls in the Repeater rows.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnIpNo() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnIpNo = ctrl
        ' Setting TemplateControl to the page ties the control to this page for template-relative
        ' lookups. Every builder in the panel sets it before the ID, except divitemlist, hdncount
        ' and DataTableClick.
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnIpNo"
        Return ctrl
    End Function

    ''' <summary>
    ''' Same pattern as hdnIpNo. No Value is set, so the first render writes an empty hidden input
    ''' unless something assigns hdnPtNo before rendering.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPtNo() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnPtNo = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPtNo"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnbdcode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnbdcode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnbdcode"
        Return ctrl
    End Function

    ''' <summary>
    ''' The hidden inputs from hdnIpNo to hdnAvailable sit together at the top of the panel,
    ''' separated only by whitespace literals, ahead of the patient header table that the chunk at
    ''' 11794 opens.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnBtnvalues() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnBtnvalues = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnBtnvalues"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnAvailable() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnAvailable = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnAvailable"
        Return ctrl
    End Function

    ''' <summary>
    ''' Renders as an empty bold div. HtmlGenericControl writes whatever InnerText or InnerHtml is
    ''' set before render between its tags, so that text becomes what this cell shows.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_pId() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divLbl_pId = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divLbl_pId"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Built the same way as divLbl_pId. The caption beside each of these divs, such as "Patient
    ''' Name", comes from the literals in __BuildControl__control10, so a caption is changed there
    ''' and not here.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_PatientName() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divLbl_PatientName = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divLbl_PatientName"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldiv_Doctor() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.div_Doctor = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "div_Doctor"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_IpNo() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divLbl_IpNo = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divLbl_IpNo"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_AdmitDate() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divLbl_AdmitDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divLbl_AdmitDate"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    ''' <summary>
    ''' The last three label divs share this inline bold style too. Changing the style means editing
    ''' each builder, because nothing shares it between them.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_NursingStation() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divLbl_NursingStation = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divLbl_NursingStation"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldiv_RoomType() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.div_RoomType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "div_RoomType"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Room() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.Div_Room = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div_Room"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_BedNo() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divLbl_BedNo = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divLbl_BedNo"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPageState() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnPageState = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPageState"
        ' The first render posts "I". Later postbacks carry whatever value the page holds at that
        ' time.
        ctrl.Value = "I"
        Return ctrl
    End Function

    ''' <summary>
    ''' A plain hidden input in the div_pageState group, with no initial value.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnDBCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnDBCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDBCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnItemName() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnItemName = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnItemName"
        ' Renders an explicit empty value attribute, so the first postback carries an empty
        ' string.
        ctrl.Value = ""
        Return ctrl
    End Function

    ''' <summary>
    ''' Unlike hdnPageState, this input gets no initial value, so it posts an empty string until
    ''' something sets it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnActionState() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnActionState = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnActionState"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnSchMedRef() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnSchMedRef = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnSchMedRef"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxt_Date() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        Me.txt_Date = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txt_Date"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
        ' A disabled input is not submitted by the browser, so on postback the server does not get
        ' txt_Date back from the form.
        ctrl.Disabled = True
        Return ctrl
    End Function

    ''' <summary>
    ''' The class list carries Mandatory, jumpFocusToNext and clsDictList as plain CSS classes.
    ''' Nothing in this class reads them, so any behaviour tied to them lives in the page's script
    ''' or styles.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtPharm() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        Me.txtPharm = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtPharm"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory jumpFocusToNext clsDictList")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 86%;")
        Return ctrl
    End Function

    ''' <summary>
    ''' This input and the next four hidden inputs follow txtPharm in the same table cell. Each
    ''' starts empty.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPhCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnPhCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPhCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPhOuCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnPhOuCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPhOuCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnDefaultPhCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnDefaultPhCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDefaultPhCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnDefaultPhOuCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnDefaultPhOuCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDefaultPhOuCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPrintRights() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnPrintRights = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPrintRights"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtReqby() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        Me.txtReqby = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtReqby"
        ' The class value keeps its trailing space as written. Browsers split class lists on
        ' whitespace, so the space has no effect.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "jumpFocusToNext ")
        ' The 30-character limit is applied by the browser only. A posted value is not cut to 30
        ' here.
        ctrl.MaxLength = 30
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
        Return ctrl
    End Function

    ''' <summary>
    ''' An HtmlInputButton of type button writes a postback call into its onclick only when a
    ''' ServerClick handler is attached. Without a handler it is a plain client-side button.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnItem() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        Me.btnItem = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnItem"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.Value = "Items"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
        Return ctrl
    End Function

    ''' <summary>
    ''' The ServerClick of this button is also registered as an asynchronous trigger of UpdatePanel1
    ''' in __BuildControl__control48. The ID set below must stay "btnBill" for that trigger to
    ''' resolve.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnBill() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        Me.btnBill = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnBill"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.Value = "Bills"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden1 to Hidden3 start empty. They are the last controls before the literal that closes
    ''' their div and table and opens a "Clear" div.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlHidden1() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.Hidden1 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "Hidden1"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlHidden2() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.Hidden2 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "Hidden2"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlHidden3() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.Hidden3 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "Hidden3"
        Return ctrl
    End Function

    ''' <summary>
    ''' Sits inside the "Clear" div opened by the literal just before it, together with hdnpattype
    ''' and hdnglItemcode.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnBillNo() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnBillNo = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnBillNo"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnpattype() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnpattype = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnpattype"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnglItemcode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnglItemcode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnglItemcode"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden with display: none and given no children here. The left offset only applies if
    ''' another rule gives the div a position other than static.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivrefundList() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divrefundList = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divrefundList"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; margin-top: 2px; height: 362px; display: none; box-sizing: border-box; left: -6px; background-color: rgb(255, 255, 255);")
        Return ctrl
    End Function

    ''' <summary>
    ''' The whole header is one resource chunk, 10144+999 = 11143. It starts where the head's last
    ''' script chunk ends, and the item-picker chunk starts at 11143.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control11(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10144, 999, True))
    End Sub

    ''' <summary>
    ''' The first part of every row, rendered as static 0, row number, static 1, date, static 2.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control13() As DataBoundLiteralControl
        ' Three static strings and two bound slots render as static0, bound0, static1, bound1,
        ' static2. The SetDataBoundString indexes must stay below 2.
        Dim ctrl As New DataBoundLiteralControl(3, 2)
        ctrl.TemplateControl = Me
        ' Static 0 opens the tr with class RwData and the index cell. The row number, bound slot
        ' 0, is written right after it.
        ctrl.SetStaticString(0, vbCrLf & "                                <tr class=""RwData"">" & vbCrLf & "                                    <td class=""tblRwIndx"">" & vbCrLf & "                                        ")
        ' Static 1 closes the index cell and opens the date cell, so the BMD_DATE text in bound
        ' slot 1 lands inside that cell.
        ctrl.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""white-space: initial"">" & vbCrLf & "                                        ")
        ' Static 2 is only whitespace. The date cell stays open for the hdnchdout input that comes
        ' next and is closed by static 0 of control15.
        ctrl.SetStaticString(2, vbCrLf & "                                        ")
        ' DataBinding fires for this literal when the Repeater binds each item, so the handler
        ' runs once per row.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control13
        Return ctrl
    End Function

    ''' <summary>
    ''' sender is the literal that raised the event. Its BindingContainer is the RepeaterItem it was
    ''' built into, and that item supplies ItemIndex and DataItem.
    ''' </summary>
    Public Sub __DataBind__control13(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' ItemIndex starts at 0, so the first row shows 1.
        target.SetDataBoundString(0, Convert.ToString(item.ItemIndex + 1, CultureInfo.CurrentCulture))
        ' DataItem is typed Object, so the BMD_DATE lookup is late-bound and resolved only at bind
        ' time. A missing column fails at that point. In Format, "/" stands for the current
        ' culture's date separator, unlike the invariant date in the head script.
        target.SetDataBoundString(1, Convert.ToString(Format(item.DataItem("BMD_DATE"), "dd/MM/yyyy"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnchdout"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control14
        Return ctrl
    End Function

    ''' <summary>
    ''' Puts the same BMD_DATE text as the shown date cell into a hidden input, so the row's date
    ''' posts back with the form. Both use the same format, so the two texts match within a row.
    ''' </summary>
    Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Format(item.DataItem("BMD_DATE"), "dd/MM/yyyy"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As DataBoundLiteralControl
        ' Two static strings around one bound slot. Index 0 is the only valid SetDataBoundString
        ' slot.
        Dim ctrl As New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ' Static 0 closes the date cell and opens the bill-type cell. Static 1 closes that cell
        ' and leaves the markup ready for the server-side ptno td that control16 writes next.
        ctrl.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""white-space: initial"">" & vbCrLf & "                                        ")
        ctrl.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control15
        Return ctrl
    End Function

    Public Sub __DataBind__control15(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' Convert.ToString turns a DBNull Billtype into an empty string, so the cell is left blank
        ' rather than the bind failing.
        target.SetDataBoundString(0, Convert.ToString(item.DataItem("Billtype"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As DataBoundLiteralControl
        ' The text of the ptno cell: whitespace, the MCC_ALIAS value, then whitespace. It is a
        ' child of the td from control16, so it renders inside that cell.
        Dim ctrl As New DataBoundLiteralControl(2, 1)
        ctrl.SetStaticString(0, vbCrLf & "                                        ")
        ctrl.SetStaticString(1, vbCrLf & "                                     " & vbCrLf & "                                    ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control17
        Return ctrl
    End Function

    Public Sub __DataBind__control17(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' A DBNull MCC_ALIAS gives an empty cell through Convert.ToString.
        target.SetDataBoundString(0, Convert.ToString(item.DataItem("MCC_ALIAS"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' A server-side td, unlike the other cells in the row, which are literal markup. HtmlTableCell
    ''' writes its own opening and closing td around its children.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control16() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "white-space: initial")
        ' IDs inside the item template repeat on every row. The Repeater is a naming container, so
        ' each row's rendered id and name get a row-specific prefix. Client code must find these
        ' controls relative to their row, not by the bare ID.
        ctrl.ID = "ptno"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.__BuildControl__control17())
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As DataBoundLiteralControl
        Dim ctrl As New DataBoundLiteralControl(3, 2)
        ctrl.TemplateControl = Me
        ' Static 0 opens the item-description cell. Static 1 closes it and opens the right-aligned
        ' MRP cell, where bound slot 1 is written. Static 2 leaves that cell open for hdnmrp.
        ctrl.SetStaticString(0, vbCrLf & "                                    <td style=""white-space: initial"">" & vbCrLf & "                                        ")
        ctrl.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right; white-space: initial; padding-right: 30px"">" & vbCrLf & "                                        " & vbCrLf & "                                        ")
        ctrl.SetStaticString(2, vbCrLf & "                                        ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control18
        Return ctrl
    End Function

    Public Sub __DataBind__control18(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' itc_Desc is shown as text in the item cell, and a DBNull value gives an empty cell.
        target.SetDataBoundString(0, Convert.ToString(item.DataItem("itc_Desc"), CultureInfo.CurrentCulture))
        ' A DBNull MRP shows as zero. TriState.False removes group separators, so with InveDecimal
        ' set to 2, 1234.5 shows as "1234.50". The number of decimals follows InveDecimal.
        target.SetDataBoundString(1, Convert.ToString(FormatNumber(CDbl(If(IsDBNull(item.DataItem("ITN_MRP")), 0, item.DataItem("ITN_MRP"))), InveDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control19() As HtmlInputHidden
        ' This hidden input follows the shown MRP inside the same cell, so each row carries a
        ' display form and a fixed two-decimal form of the price.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnmrp"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control19
        Return ctrl
    End Function

    Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' Always two decimals, whatever InveDecimal is, so 12.5 becomes "12.50". The decimal
        ' separator follows the current culture. This hidden value and the shown MRP cell can
        ' therefore differ in digits.
        target.Value = Convert.ToString(Format(item.DataItem("ITN_MRP"), "0.00"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As DataBoundLiteralControl
        Dim ctrl As New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ' Static 0 closes the MRP cell and opens the batch cell. Static 1 closes that cell and
        ' opens the one where txtqty is placed.
        ctrl.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: left; padding-left: 3px; white-space: initial"">" & vbCrLf & "                                        ")
        ctrl.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""white-space: initial"">" & vbCrLf & "                                        ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control20
        Return ctrl
    End Function

    Public Sub __DataBind__control20(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' ITC_BATCHNO is shown here as text and is also stored in hdnbatchno in the hidden cell of
        ' the same row.
        target.SetDataBoundString(0, Convert.ToString(item.DataItem("ITC_BATCHNO"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control21() As HtmlInputText
        ' No DataBinding handler is attached, so txtqty starts with no value on every bound row.
        ' numericOnly in the onkeypress text must exist in the page's script for the key filter to
        ' run.
        Dim ctrl As New HtmlInputText()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtqty"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 75%;")
        ' Six characters at most can be typed. The numericOnly key filter and this limit act only
        ' in the browser, so posted text is not checked by them.
        ctrl.MaxLength = 6
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numericOnly(event);")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control22() As HtmlInputText
        ' Built like txtqty, with the same six-character limit and numericOnly key handler. Its
        ' style drops the trailing semicolon, which CSS allows after the last declaration.
        Dim ctrl As New HtmlInputText()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtloose"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 75%")
        ctrl.MaxLength = 6
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numericOnly(event);")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control23() As HtmlInputText
        ' No value is bound here and the input is read-only, so any amount shown in it has to be
        ' set by script or by the server.
        Dim ctrl As New HtmlInputText()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtamnt"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 75%; text-align: right")
        ' Read-only inputs are still posted with the form. This differs from the disabled
        ' txt_Date, whose value the browser does not send.
        CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control24() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidBmcCacr"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control24
        Return ctrl
    End Function

    Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' Each row carries its source columns in hidden inputs, so they post back with the form
        ' and can be read per row in the browser. Convert.ToString turns DBNull into an empty
        ' value rather than throwing.
        target.Value = Convert.ToString(item.DataItem("Bmc_Cacr"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control25() As HtmlInputHidden
        ' ReqQty is converted with the current culture, as are ReqLoose, Avaqty and Avaloose
        ' below. In a culture with a decimal comma, 2.5 is written as "2,5", and anything that
        ' parses these values must allow for that.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnRqty"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control25
        Return ctrl
    End Function

    Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("ReqQty"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control26() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnRloose"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control26
        Return ctrl
    End Function

    Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("ReqLoose"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control27() As HtmlInputHidden
        ' Avaqty goes in as text and posts back with the row. Only the hidden cell holds it,
        ' because no visible cell shows it.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnAqty"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control27
        Return ctrl
    End Function

    Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("Avaqty"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control28() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnAloose"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control28
        Return ctrl
    End Function

    Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("Avaloose"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control29() As HtmlInputHidden
        ' itc_mrptype for the row. DBNull turns into an empty value.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnMrptype"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control29
        Return ctrl
    End Function

    Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("itc_mrptype"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control30() As HtmlInputHidden
        ' ITN_STRIP, ITN_PACK and ITN_BREAKQTY in the next three inputs are written one after
        ' another with no formatting beyond Convert.ToString.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnStrip"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control30
        Return ctrl
    End Function

    Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("ITN_STRIP"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control31() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPack"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control31
        Return ctrl
    End Function

    Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("ITN_PACK"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control32() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnBrqty"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
        Return ctrl
    End Function

    Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("ITN_BREAKQTY"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control33() As HtmlInputHidden
        ' IT_CODE for the row. It is only in this hidden input and is not shown in any visible
        ' cell.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnitcode"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control33
        Return ctrl
    End Function

    Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("IT_CODE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control34() As HtmlInputHidden
        ' ITC_DOCNO goes in as text. Its companion hdndocdt, built next, holds ITD_DOCDT in a
        ' fixed format.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdndocno"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control34
        Return ctrl
    End Function

    Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("ITC_DOCNO"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control35() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdndocdt"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control35
        Return ctrl
    End Function

    Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' ITD_DOCDT must hold a date. CDate on DBNull throws InvalidCastException and stops the
        ' whole DataBind. The format is 12-hour with an invariant AM/PM, so 14:05:09 becomes
        ' "02:05:09 PM".
        target.Value = Convert.ToString(CDate(item.DataItem("ITD_DOCDT")).ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control36() As HtmlInputHidden
        ' ITC_DOCTYPE for the row, with DBNull turned into an empty value.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdndoctype"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control36
        Return ctrl
    End Function

    Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("ITC_DOCTYPE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control37() As HtmlInputHidden
        ' ITN_PRATE is converted with the current culture and no fixed decimals, unlike hdnmrp,
        ' which always uses the "0.00" pattern.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnprate"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control37
        Return ctrl
    End Function

    Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("ITN_PRATE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control38() As HtmlInputHidden
        ' ITC_SLNO for the row. BMC_SLNO gets its own input, hdnbmcslno, further down.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnitcslno"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control38
        Return ctrl
    End Function

    Public Sub __DataBinding__control38(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("ITC_SLNO"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control39() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnbatchno"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control39
        Return ctrl
    End Function

    Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("ITC_BATCHNO"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control40() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnexpdt"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control40
        Return ctrl
    End Function

    Public Sub __DataBinding__control40(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' The text follows the server's current culture, unlike hdndocdt above, which is always
        ' dd/MM/yyyy hh:mm:ss tt.
        target.Value = Convert.ToString(item.DataItem("ITD_EXPDATE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control41() As HtmlInputHidden
        ' TX_CODE and TXN_SALPER in the next input are copied as text, with the current culture
        ' used for any number.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdntax"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control41
        Return ctrl
    End Function

    Public Sub __DataBinding__control41(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("TX_CODE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control42() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnsalep"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control42
        Return ctrl
    End Function

    Public Sub __DataBinding__control42(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("TXN_SALPER"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control43() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnbmcslno"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control43
        Return ctrl
    End Function

    Public Sub __DataBinding__control43(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("BMC_SLNO"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control44() As HtmlInputHidden
        ' ITC_PURTYPE for the row.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnptype"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control44
        Return ctrl
    End Function

    Public Sub __DataBinding__control44(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("ITC_PURTYPE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control45() As HtmlInputHidden
        ' BDN_QTY is the last hidden input in the row. The literal after it closes the hide cell
        ' and the tr.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnBilledQty"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control45
        Return ctrl
    End Function

    Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("BDN_QTY"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds one table row per data item. The order of these calls is the order of the cells:
    ''' index and date, bill type, ptno, item and MRP, batch, qty, loose, amount, then a hidden cell
    ''' of row data. A column change must also change the header template and the footer.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control12(ByVal __ctrl As Control)
        ' The template receives a new container, the RepeaterItem, for each row. Everything below
        ' is added to that container, so each row owns its own controls and bindings.
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.__BuildControl__control13())
        parser.AddParsedSubObject(Me.__BuildControl__control14())
        parser.AddParsedSubObject(Me.__BuildControl__control15())
        parser.AddParsedSubObject(Me.__BuildControl__control16())
        parser.AddParsedSubObject(Me.__BuildControl__control18())
        parser.AddParsedSubObject(Me.__BuildControl__control19())
        parser.AddParsedSubObject(Me.__BuildControl__control20())
        parser.AddParsedSubObject(Me.__BuildControl__control21())
        ' Closes the quantity cell and opens the loose-quantity cell for txtloose.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""white-space: initial"">" & vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control22())
        ' Closes the loose cell and opens the amount cell for txtamnt.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""white-space: initial"">" & vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control23())
        ' The "hide" cell keeps the per-row hidden inputs inside the row's own markup, so they
        ' stay attached to their row.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td class=""hide"" style=""white-space: initial"">" & vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control24())
        ' The whitespace literals between the hidden inputs only shape the HTML source. They add
        ' no visible content, because hidden inputs take no space.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control25())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control26())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control27())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control28())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control29())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control30())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control31())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control32())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control33())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control34())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control35())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control36())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control37())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control38())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control39())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control40())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control41())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control42())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control43())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control44())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control45())
        ' Closes the hide cell and the tr and opens nothing new, so the next row's static 0 starts
        ' a fresh tr right after it.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    " & vbCrLf & "                                </tr>" & vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' Closes the tbody and table, which item rows never open because each row writes only a
    ''' &lt;tr&gt;. The header template has to open them, so header and footer must change together.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control46(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        ' Written once after the last row. The tbody and table it closes are opened by the header
        ' chunk starting at 10144.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </tbody> </table>" & vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' Header, item and footer templates are set before the ID. The Repeater renders nothing of its
    ''' rows until it is data-bound.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlRptrMedlist() As Repeater
        ' The field RptrMedlist is assigned here, so code in the base class that binds the list
        ' works on this instance once UpdatePanel1 has built its content.
        Dim ctrl As New Repeater()
        Me.RptrMedlist = ctrl
        ctrl.TemplateControl = Me
        ' The header template is instantiated once per bind, ahead of the rows.
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
        ' The item template is built again for each data item, so every row gets its own txtqty,
        ' txtloose, txtamnt and hidden inputs.
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
        ' With an empty data source, the header and footer are still created, so the table renders
        ' with no data rows.
        ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control46))
        ctrl.ID = "RptrMedlist"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlViewButton() As HtmlInputButton
        ' An input button with no trigger registered here. Like btnItem, it posts back only if a
        ' ServerClick handler is attached to it.
        Dim ctrl As New HtmlInputButton()
        Me.ViewButton = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "ViewButton"
        ctrl.Value = "View Previous"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding: 5px; height: 37px; width: 100px;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtSave() As Button
        ' A WebControls Button, unlike the HtmlInputButton controls on this page. Its Click event
        ' is raised on the server when it posts back.
        Dim ctrl As New Button()
        Me.btSave = ctrl
        ctrl.TemplateControl = Me
        ' Called before the other properties are set, so the explicit Text, class and style below
        ' override any matching skin values.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btSave"
        ' "[Alt + S]" is only part of the label text. This builder sets no AccessKey, so any
        ' keyboard shortcut has to be wired elsewhere.
        ctrl.Text = "Save[Alt + S]"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 5px; height: 37px; margin-right: 30px; width: 100px; top: 0px; left: 0px;")
        ' With False, Save renders as a plain button that posts through __doPostBack. Pressing
        ' Enter in a text box does not fire Save, and the post goes through the UpdatePanel as a
        ' partial postback.
        ctrl.UseSubmitBehavior = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlMsgButton() As Button
        ' Empty text and display: none. With the default UseSubmitBehavior it renders as a submit
        ' input, and because it sits inside UpdatePanel1 a click raised from script posts back
        ' asynchronously.
        Dim ctrl As New Button()
        Me.MsgButton = ctrl
        ctrl.TemplateControl = Me
        ' ApplyStyleSheetSkin comes before ID, Text and attributes, as for btSave, so the explicit
        ' values set below take precedence.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "MsgButton"
        ctrl.Text = ""
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 5px; height: 37px; width: 100px; top: 0px; left: 0px; display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDivMedBill() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.DivMedBill = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivMedBill"
        ' Holds only whitespace at render time. Any bill content appears only if something later
        ' fills the div.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "position: absolute; top: 35%; left: 20%; width: 60%; height: 45%; display: none;")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivitemlist() As HtmlGenericControl
        ' Has no children here, so it is an empty scrolling box at render time. It is the first
        ' child of DivMedItemWise after the heading literal.
        Dim ctrl As New HtmlGenericControl("div")
        Me.divitemlist = ctrl
        ctrl.ID = "divitemlist"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow ClsDivScrl")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 210px; box-sizing: border-box; margin-top: 2px; margin-left: 2px; width: 35.7%; float: left;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdncount() As HtmlInputHidden
        ' A hidden input with no initial value inside the item picker. It posts back with the rest
        ' of the form.
        Dim ctrl As New HtmlInputHidden()
        Me.hdncount = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdncount"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDataTableClick() As HtmlInputButton
        ' A hidden input button with no trigger and no handler in this class. A click on it does
        ' nothing on the server unless a ServerClick handler is attached.
        Dim ctrl As New HtmlInputButton()
        Me.DataTableClick = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "DataTableClick"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDivMedItemWise() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.DivMedItemWise = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivMedItemWise"
        ' Fixed position with display: none. The item picker is hidden until something changes its
        ' style.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "position: fixed; width: 99.2%; top: 6.4%; box-sizing: border-box; left: .3%; display: none;")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <h1 class=""MedDivHead"" style=""margin: 0px"">Select Items </h1>" & vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControldivitemlist())
        ' Range 11143+526 = 11669, the picker markup between divitemlist and hdncount.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11143, 526, True))
        parser.AddParsedSubObject(Me.__BuildControlhdncount())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlDataTableClick())
        ' Range 11669+80 = 11749, which is where the first chunk of __BuildControl__control10
        ' starts.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11669, 80, True))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtRemarks() As HtmlTextArea
        ' HtmlTextArea renders a textarea, and the text typed into it posts back with the form.
        Dim ctrl As New HtmlTextArea()
        Me.txtRemarks = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "txtRemarks"
        ' The 990 limit is a client-side attribute only. The server gets whatever text is posted.
        CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "990")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 30%;float: left; margin-left: 10px;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtgtot() As HtmlInputText
        ' The net amount box, placed after the "Net Amount:" label literal.
        Dim ctrl As New HtmlInputText()
        Me.txtgtot = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtgtot"
        ' Read-only for typing, but still posted. Its content is whatever the page last set it to.
        CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-right: 2%; font-weight: 600; text-align: right;width:10%;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnMedDtl() As HtmlInputButton
        ' No value is set, so it has no visible caption even if shown. Its only visible effect is
        ' through the trigger that makes its click an asynchronous postback.
        Dim ctrl As New HtmlInputButton()
        Me.btnMedDtl = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnMedDtl"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Content of UpdatePanel1: patient header, the requisition fields, the medicine list, the
    ''' buttons, the bill and item popups, and remarks with the net amount. An asynchronous postback
    ''' re-renders all of this together.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control10(ByVal __ctrl As Control)
        ' UpdatePanel1 calls this with its content container when it instantiates the template.
        ' Every base-class field set by the builders called here is assigned at that point, in the
        ' order written below.
        Dim parser As IParserAccessor = __ctrl
        ' Range 11749+45 = 11794, which opens the panel markup before the hidden inputs.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11749, 45, True))
        parser.AddParsedSubObject(Me.__BuildControlhdnIpNo())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlhdnPtNo())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlhdnbdcode())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlhdnBtnvalues())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlhdnAvailable())
        ' Range 11794+298 = 12092, the markup that opens the patient header table up to the first
        ' label cell.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11794, 298, True))
        parser.AddParsedSubObject(Me.__BuildControldivLbl_pId())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Patient Name" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControldivLbl_PatientName())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "                                <td>Doctor" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControldiv_Doctor())
        ' Range 12092+228 = 12320, between div_Doctor and divLbl_IpNo.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12092, 228, True))
        parser.AddParsedSubObject(Me.__BuildControldivLbl_IpNo())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Admission Date" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControldivLbl_AdmitDate())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & vbCrLf & "                                <td>Nursing Station" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControldivLbl_NursingStation())
        ' Range 12320+225 = 12545, between divLbl_NursingStation and div_RoomType.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12320, 225, True))
        parser.AddParsedSubObject(Me.__BuildControldiv_RoomType())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & vbCrLf & "                                <td>Room" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlDiv_Room())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Bed" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControldivLbl_BedNo())
        ' hdnPageState and the other state inputs sit inside div_pageState, so the whole group can
        ' be found under one container.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    <div id=""div_pageState"">" & vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlhdnPageState())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlhdnDBCode())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlhdnItemName())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlhdnActionState())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlhdnSchMedRef())
        ' Range 12545+280 = 12825, which closes div_pageState and leads into the requisition row
        ' that holds txt_Date.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12545, 280, True))
        parser.AddParsedSubObject(Me.__BuildControltxt_Date())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Request to Pharmacy" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControltxtPharm())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlhdnPhCode())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlhdnPhOuCode())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlhdnDefaultPhCode())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlhdnDefaultPhOuCode())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlhdnPrintRights())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Requested By" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControltxtReqby())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlbtnItem())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlbtnBill())
        ' Range 12825+201 = 13026, between btnBill and Hidden1.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12825, 201, True))
        parser.AddParsedSubObject(Me.__BuildControlHidden1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        parser.AddParsedSubObject(Me.__BuildControlHidden2())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        parser.AddParsedSubObject(Me.__BuildControlHidden3())
        ' Closes a div and a table opened in earlier markup, then opens a "Clear" div that
        ' hdnBillNo, hdnpattype and hdnglItemcode sit in.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        </table>" & vbCrLf & "                        " & vbCrLf & "                        <div class=""Clear"">" & vbCrLf & "                            "))
        parser.AddParsedSubObject(Me.__BuildControlhdnBillNo())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        parser.AddParsedSubObject(Me.__BuildControlhdnpattype())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        parser.AddParsedSubObject(Me.__BuildControlhdnglItemcode())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""Clear"">" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & vbCrLf & "                    " & vbCrLf & "                    "))
        parser.AddParsedSubObject(Me.__BuildControldivrefundList())
        ' DivMedLst is plain markup and not a server control, so no field refers to it. The
        ' Repeater is its first child.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""DivMedLst"" class=""LGShadow"" style=""width: 100%; margin-top: 1px; border: 1px solid #DDD9D9; box-sizing: border-box"">" & vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlRptrMedlist())
        ' Range 13026+112 = 13138, written right after the Repeater and before ViewButton.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13026, 112, True))
        parser.AddParsedSubObject(Me.__BuildControlViewButton())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlbtSave())
        ' btClose is plain markup, not a server control. It raises no server events and the
        ' code-behind cannot reach it; the same applies to btnPrint below.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <input name=""CloseButton"" type=""button"" class=""NewButton"" id=""btClose"" value=""Close[Alt+D]""" & vbCrLf & "                            style=""padding: 5px; height: 37px; width: 100px; display: none;"" />" & vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlMsgButton())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <input type=""button"" id=""btnPrint"" class=""NewButton btnStl"" value=""Preview"" style=""display: none;"" />" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    "))
        parser.AddParsedSubObject(Me.__BuildControlDivMedBill())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(Me.__BuildControlDivMedItemWise())
        ' Range 13138+169 = 13307, which is the offset where the form's own chunk begins.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13138, 169, True))
        parser.AddParsedSubObject(Me.__BuildControltxtRemarks())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <label id=""lblGtot"" style=""color: Black;"">" & vbCrLf & "                            Net Amount:" & vbCrLf & "                        </label>" & vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControltxtgtot())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlbtnMedDtl())
        ' Closes a div opened in earlier markup and ends the panel content.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' ControlID is looked up by name when the trigger is resolved. Renaming btnBill or btnMedDtl
    ''' without changing these strings makes that lookup throw.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control48() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        ' The ID is a plain string, resolved when the trigger is registered, so it must match the
        ' ID set in __BuildControlbtnBill.
        trigger.ControlID = "btnBill"
        ' ServerClick must name an event that HtmlInputButton really raises. Any other name fails
        ' when the trigger is registered.
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control49() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        ' btnMedDtl is hidden (display: none). A click on it comes from script, and this trigger
        ' makes that click an asynchronous postback of UpdatePanel1.
        trigger.ControlID = "btnMedDtl"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control47(ByVal __ctrl As UpdatePanelTriggerCollection)
        ' The two triggers are added in order: btnBill first, then btnMedDtl.
        __ctrl.Add(Me.__BuildControl__control48())
        __ctrl.Add(Me.__BuildControl__control49())
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel1() As UpdatePanel
        ' The field is assigned before the template and triggers are set, so UpdatePanel1 refers
        ' to this instance from the start.
        Dim ctrl As New UpdatePanel()
        Me.UpdatePanel1 = ctrl
        ' Controls in this template, and the fields set from them such as hdnIpNo and RptrMedlist,
        ' exist only after the panel instantiates the template. They are not created during
        ' __BuildControlTree.
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
        ctrl.ID = "UpdatePanel1"
        ' Triggers are added to the panel's own Triggers collection as it is built. No other code
        ' registers them.
        Me.__BuildControl__control47(ctrl.Triggers)
        Return ctrl
    End Function

    ''' <summary>
    ''' ScriptManager1 is added before UpdatePanel1 because an UpdatePanel needs a ScriptManager
    ''' earlier on the page.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlNSMedRefundReqForm() As HtmlForm
        ' The single server form on the page. Every control inside it, including the panel
        ' content, posts back through this form.
        Dim ctrl As New HtmlForm()
        Me.NSMedRefundReqForm = ctrl
        ctrl.ID = "NSMedRefundReqForm"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        parser.AddParsedSubObject(Me.__BuildControlScriptManager1())
        ' Range 13307+329 = 13636, the last range used in this class. The literal after
        ' UpdatePanel1 writes a closing div, so the markup that opens that div comes before the
        ' panel.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13307, 329, True))
        parser.AddParsedSubObject(Me.__BuildControlUpdatePanel1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "        </div>" & vbCrLf & "    "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As ns_nsmedrefundreq_aspx)
        ' Runs before any control is built. A culture set by InitializeCulture therefore already
        ' applies to the CurrentCulture formatting used in the row bindings below.
        Me.InitializeCulture()
        Dim parser As IParserAccessor = __ctrl
        ' Writes the doctype and the opening html tag. The matching body and html closing tags
        ' come from the literal added last in this method.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
        ' The head is added before the body literal, so the title, stylesheets and inline script
        ' come out ahead of the form.
        parser.AddParsedSubObject(Me.__BuildControlHead1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
        ' Adds the form with ScriptManager1 and UpdatePanel1 inside it between the body tags.
        parser.AddParsedSubObject(Me.__BuildControlNSMedRefundReqForm())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        ' The base setup runs first, ahead of the resource pointer and the tree build.
        MyBase.FrameworkInitialize()
        ' Must run before __BuildControlTree. The CreateResourceBasedLiteralControl and
        ' WriteUTF8ResourceString calls all read from the shared string resource set here.
        Me.SetStringResourcePointer(__stringResource, 0)
        ' The tree must exist before AddWrappedFileDependencies and ValidateInput run, so these
        ' three calls stay in this order after SetStringResourcePointer.
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation for this page. The check runs when a collection is first
        ' read, not here, so markup-like text in a query value can throw
        ' HttpRequestValidationException later. One such read is Request("IpNo") in __RenderHead1.
        Me.Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        ' The framework uses this number in view state validation. Changing it makes view state
        ' posted from pages rendered earlier fail the check.
        Return 771686020
    End Function

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        ' Passes the request straight to the base page, which runs the whole page lifecycle. The
        ' class implements IRequiresSessionState, so session state is loaded with read and write
        ' access for this request.
        MyBase.ProcessRequest(context)
    End Sub

End Class
End Namespace
