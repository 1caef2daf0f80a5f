' Builds the password-expired alert page and writes its markup. The head holds a title, an icon
' link and three stylesheet links, followed by an inline script. That script shows the .clsReset
' or .clsExpired elements according to the ResetPwd session value, and it embeds the encoded F and
' Md request values. The body form holds a ScriptManager, a hidden confirmation div with a 1–4 day
' select, and an UpdatePanel whose template holds the Not Now button. The shared fields are filled
' by the first constructor call, and FrameworkInitialize later reads them to point at the string
' resource and register file dependencies.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class common_passwordexpiredalert_aspx
        Inherits Global.Common_PasswordExpiredAlert

        ''' <summary>
        ''' Shared by every instance, so the resource read and dependency wrapping in the
        ''' constructor run only while this flag is still False.
        ''' </summary>
        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Common/PasswordExpiredAlert.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' A VB array bound of 1 gives two elements, one for the markup file and one for
                ' its code file.
                Dim dependencies(1) As String
                dependencies(0) = "~/Common/PasswordExpiredAlert.aspx"
                dependencies(1) = "~/Common/PasswordExpiredAlert.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False stops Page_ methods from being bound by name; the code-behind's
        ''' Page_Load still runs because it uses Handles Me.Load.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim title As New HtmlTitle()
            Dim parser As IParserAccessor = title
            parser.AddParsedSubObject(New LiteralControl("Password Expired"))
            Return title
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As New HtmlLink()
            CType(link, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            link.Href = "../img/favicon.ico"
            CType(link, IAttributeAccessor).SetAttribute("type", "image/x-icon")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/Loginstyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRstyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        ''' <summary>
        ''' Child order is a contract with __Render__control2, which renders by index: 0 title, 1
        ''' icon, 2–4 stylesheets. Adding, removing or reordering a child here shifts those indexes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim head As New HtmlHead("head")
            Dim title As HtmlTitle = Me.__BuildControl__control3()
            Dim icon, loginStyle, emrStyle, jqueryStyle As HtmlLink
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(title)
            icon = Me.__BuildControl__control4()
            parser.AddParsedSubObject(icon)
            loginStyle = Me.__BuildControl__control5()
            parser.AddParsedSubObject(loginStyle)
            emrStyle = Me.__BuildControl__control6()
            parser.AddParsedSubObject(emrStyle)
            jqueryStyle = Me.__BuildControl__control7()
            parser.AddParsedSubObject(jqueryStyle)
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
            Return head
        End Function

        ''' <summary>
        ''' Renders the head by hand. It writes the five children, then alternates string-resource
        ''' slices with values from the session and request to form the inline script.
        ''' </summary>
        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            ' Resource slices are consecutive: 0+568=568, 568+368=936 and 936+1581=2517.
            ' __BuildControl__control12 continues at 2517, so changing one length moves every
            ' later offset.
            Me.WriteUTF8ResourceString(__w, 0, 568, True)
            ' ResetPwd is written between single quotes in two comparisons. "R" shows .clsReset
            ' and hides .clsExpired, "E" does the reverse, and any other value runs neither
            ' branch.
            __w.Write(Session("ResetPwd"))
            __w.Write("' == ""R"") {" & vbCrLf & "                $('.clsReset').show();" & vbCrLf & "                $('.clsExpired').hide();" & vbCrLf & "            }" & vbCrLf & "            if ('")
            __w.Write(Session("ResetPwd"))
            __w.Write("' == ""E"") {" & vbCrLf & "                $('.clsReset').hide();" & vbCrLf & "                $('.clsExpired').show();" & vbCrLf & "            }" & vbCrLf & "            if ('")
            ' JavaScriptStringEncode escapes quotes and backslashes so the value stays inside its
            ' quoted script literal. A missing parameter becomes an empty string.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("F")))
            Me.WriteUTF8ResourceString(__w, 568, 368, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Md")))
            Me.WriteUTF8ResourceString(__w, 936, 1581, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            Me.ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As ListItem
            Dim item As New ListItem()
            item.Value = "1"
            item.Text = "1"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As ListItem
            Dim item As New ListItem()
            item.Value = "2"
            item.Text = "2"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As ListItem
            Dim item As New ListItem()
            item.Value = "3"
            item.Text = "3"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As ListItem
            Dim item As New ListItem()
            item.Value = "4"
            item.Text = "4"
            Return item
        End Function

        ''' <summary>
        ''' Option values equal their text, 1 through 4. btnNotNow_ServerClick reads the selected
        ''' value as the number of days.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbDays() As HtmlSelect
            Dim selectControl As New HtmlSelect()
            Me.cmbDays = selectControl
            selectControl.ID = "cmbDays"
            Dim item1 As ListItem = Me.__BuildControl__control8()
            Dim item2, item3, item4 As ListItem
            Dim parser As IParserAccessor = selectControl
            parser.AddParsedSubObject(item1)
            item2 = Me.__BuildControl__control9()
            parser.AddParsedSubObject(item2)
            item3 = Me.__BuildControl__control10()
            parser.AddParsedSubObject(item3)
            item4 = Me.__BuildControl__control11()
            parser.AddParsedSubObject(item4)
            Return selectControl
        End Function

        ''' <summary>
        ''' The div starts hidden through display: none in its inline style, so it appears only when
        ''' something changes that style.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivconfirmation() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Me.divconfirmation = div
            div.ID = "divconfirmation"
            CType(div, IAttributeAccessor).SetAttribute("title", "Confirmation")
            CType(div, IAttributeAccessor).SetAttribute("style", "width: 20%;" & vbCrLf & "        text-align: left; padding-top: 8%; padding-bottom: 2%; font-size: 12px; font-weight: bold;" & vbCrLf & "        display: none;")
            Dim days As HtmlSelect
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <label>" & vbCrLf & "            Remind me after" & vbCrLf & "        </label>" & vbCrLf & "        "))
            days = Me.__BuildControlcmbDays()
            parser.AddParsedSubObject(days)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <label>days</label>" & vbCrLf & "    "))
            Return div
        End Function

        ''' <summary>
        ''' The button starts hidden through its style. Its ServerClick posts back to
        ''' btnNotNow_ServerClick in the code-behind.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnNotNow() As HtmlInputButton
            Dim button As New HtmlInputButton()
            Me.btnNotNow = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.Value = "Not Now"
            button.ID = "btnNotNow"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(button, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return button
        End Function

        ''' <summary>
        ''' Fills the UpdatePanel's content container: a resource slice at 2517 of length 1503, then
        ''' the button, then a literal that closes two divs and a center element. The slice must
        ''' therefore leave those elements open.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As Control)
            Dim button As HtmlInputButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2517, 1503, False))
            button = Me.__BuildControlbtnNotNow()
            parser.AddParsedSubObject(button)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            </center>" & vbCrLf & "        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatepanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            Me.Updatepanel1 = panel
            ' The template is built only when the panel instantiates it, and only then does
            ' Me.btnNotNow get its value.
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
            panel.ID = "Updatepanel1"
            Return panel
        End Function

        ''' <summary>
        ''' The ScriptManager is added before the UpdatePanel, which needs a ScriptManager earlier
        ''' on the page.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As New HtmlForm()
            Me.form1 = form
            form.ID = "form1"
            Dim manager As ScriptManager
            Dim confirmation As HtmlGenericControl
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            manager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divErrorMessage"" style="""">" & vbCrLf & "    </div>" & vbCrLf & "    <div id=""divSaveMessage"" style="""">" & vbCrLf & "    </div>" & vbCrLf & "    "))
            confirmation = Me.__BuildControldivconfirmation()
            parser.AddParsedSubObject(confirmation)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            panel = Me.__BuildControlUpdatepanel1()
            parser.AddParsedSubObject(panel)
            ' Both the CallingPage div and its iframe start hidden.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""CallingPage"" style=""display: none"">" & vbCrLf & "        <iframe id=""CallingPageDiv"" style=""width: 700px; height: 600px; border: 0px; display: none"">" & vbCrLf & "        </iframe>" & vbCrLf & "    </div>" & vbCrLf & "    "))
            Return form
        End Function

        ''' <summary>
        ''' Culture is initialized before any child is created. Children are then added as top-level
        ''' literals, the head and the form, in document order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As common_passwordexpiredalert_aspx)
            Me.InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & "<html>" & vbCrLf))
            head = Me.__BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = Me.__BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' The resource pointer must be set before the tree is built, because resource-based
        ''' literals and the head renderer read from it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Marks the request collections for validation, so later reads such as Request("F")
            ' and Request("Md") in the head renderer are checked when accessed.
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1942462133
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
