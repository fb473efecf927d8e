Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class pf_pfeedbackhome_aspx
        Inherits Global.PF_PFeedBackHome

        ''' <summary>
        ''' These fields are shared across every instance of the page class, so the first
        ''' constructor call builds the resource pointer and dependency list, and later instances
        ''' reuse them.
        ''' </summary>
        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/PF/PFeedBackHome.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' Eight virtual paths: the page, its master page and the two user controls, each
                ' with its code file. The wrapped list is registered on every instance in
                ' FrameworkInitialize.
                Dim dependencies As String() = New String(7) {}
                dependencies(0) = "~/PF/PFeedBackHome.aspx"
                dependencies(1) = "~/PF/PFeedBackHome.master"
                dependencies(2) = "~/PF/PFeedBackHome.master.vb"
                dependencies(3) = "~/UIComponents/Alerts.ascx"
                dependencies(4) = "~/UIComponents/Alerts.ascx.vb"
                dependencies(5) = "~/UIComponents/ToolBar.ascx"
                dependencies(6) = "~/UIComponents/ToolBar.ascx.vb"
                dependencies(7) = "~/PF/PFeedBackHome.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' This runs on every construction, outside the one-time block, so the script timeout
            ' is set again for each instance.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False stops handlers from being bound by method name, so Page_Load in the
        ''' code-behind is attached only through its Handles clause.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(__ctrl As System.Web.UI.Control)
            ' The MasterHead content gets no child controls; all of its output comes from
            ' __RenderContent1.
            __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf __RenderContent1))
        End Sub

        Private Sub __RenderContent1(__w As System.Web.UI.HtmlTextWriter, parameterContainer As System.Web.UI.Control)
            ' Each WriteUTF8ResourceString call writes a slice of the shared string resource by
            ' offset and length. The slices run back to back: 0 + 3411 = 3411 starts the second
            ' slice, and 3411 + 26035 = 29446 starts the third.
            Me.WriteUTF8ResourceString(__w, 0, 3411, True)
            ' The App and callTo values land inside single-quoted script literals, so they pass
            ' through JavaScriptStringEncode first. Request(...) looks the name up across the
            ' query string, form, cookies and server variables.
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("App")))
            __w.Write("') {" & vbCrLf & "                SetDocScreen('App');" & vbCrLf & "            }" & vbCrLf & "            else {" & vbCrLf & "                SetDocScreen('")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("callTo")))
            Me.WriteUTF8ResourceString(__w, 3411, 26035, True)
            ' Today's date is written twice: once as day, abbreviated month and year for display,
            ' and once as dd/MM/yyyy for txtSelectedDate. Month names and the date separator
            ' follow the current culture.
            __w.Write(DateTime.Today.ToString("dd MMM yyyy"))
            __w.Write("');" & vbCrLf & vbCrLf & "            $('#txtSelectedDate').val('")
            __w.Write(DateTime.Today.ToString("dd/MM/yyyy"))
            Me.WriteUTF8ResourceString(__w, 29446, 1888, True)
            __w.Write(DateTime.Today.ToString("dd MMM yyyy"))
            __w.Write("');" & vbCrLf & vbCrLf & "            $('#txtSelectedDate').val('")
            __w.Write(DateTime.Today.ToString("dd/MM/yyyy"))
            Me.WriteUTF8ResourceString(__w, 31334, 17320, True)
            ' The session user code is written as-is, twice, into the script output, between the
            ' resource slices that start at offsets 48654 and 49651.
            __w.Write(Session("UserCode"))
            Me.WriteUTF8ResourceString(__w, 48654, 997, True)
            __w.Write(Session("UserCode"))
            Me.WriteUTF8ResourceString(__w, 49651, 21735, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdWithoutOPDRooms() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hiddenField As New System.Web.UI.HtmlControls.HtmlInputHidden()
            hdWithoutOPDRooms = hiddenField
            hiddenField.TemplateControl = Me
            CType(hiddenField, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            hiddenField.ID = "hdWithoutOPDRooms"
            Return hiddenField
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(__ctrl As System.Web.UI.Control)
            ' The hidden field must be added before the render delegate runs, because
            ' __RenderContent2 reaches it as Controls(0) of this container.
            Dim hiddenField As System.Web.UI.HtmlControls.HtmlInputHidden = __BuildControlhdWithoutOPDRooms()
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(hiddenField)
            __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf __RenderContent2))
        End Sub

        Private Sub __RenderContent2(__w As System.Web.UI.HtmlTextWriter, parameterContainer As System.Web.UI.Control)
            Me.WriteUTF8ResourceString(__w, 71386, 1005, True)
            __w.Write(DateTime.Today.ToString("dd/MM/yyyy"))
            Me.WriteUTF8ResourceString(__w, 72391, 426, True)
            ' Controls(0) is hdWithoutOPDRooms, the only child added in __BuildControlContent2.
            ' Rendering it here places the Y/N flag set by Page_Load between the resource slices
            ' at offsets 72391 and 72817.
            parameterContainer.Controls(0).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 72817, 2147, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(__ctrl As pf_pfeedbackhome_aspx)
            __ctrl.MasterPageFile = "~/PF/PFeedBackHome.master"
            InitializeCulture()
            ' These names are the placeholder IDs that the content is attached to in the master
            ' page set just above.
            AddContentTemplate("MasterHead", New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControlContent1)))
            AddContentTemplate("DoctorContentPlaceHolder", New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControlContent2)))
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The resource pointer is set before the tree is built, so the render delegates have a
            ' resource to slice when they write.
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            ' This turns on request validation for later reads of the form, query string and
            ' cookies, including the Request(...) lookups made while rendering.
            Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 477755749
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
