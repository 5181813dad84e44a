Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' Builds the control tree of CSSDprocessEnd.aspx on top of its base class. Each builder
    ''' creates one control, points the matching base class field at it and hands it to its parent.
    ''' The order in which children are added is the order in which they render.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class cssd_cssdprocessend_aspx
        Inherits Global.CSSD_CSSDprocessEnd
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Becomes True only after both other shared fields hold values, so a True flag means the
        ''' string resource and the dependency list are ready to use.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Handle returned by ReadStringResource. FrameworkInitialize passes it to
        ''' SetStringResourcePointer on each request, and every start and length given to the
        ''' resource helpers in this class indexes into the text behind it.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Holds the wrapped form of the two page paths. It is built once in the constructor and
        ''' passed to AddWrappedFileDependencies on each request in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' DebuggerNonUserCode makes the debugger step over this member when Just My Code is on.
        ''' The same attribute on each builder below keeps stepping out of the tree-building code.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            ' The app-relative path fixes the page's folder as ~/CSSD/. Relative URLs written by
            ' this class, such as ../css/EMRStyle.css or Fortimepick/second/..., are therefore
            ' read by the browser against /CSSD/.
            Me.AppRelativeVirtualPath = "~/CSSD/CSSDprocessEnd.aspx"
            ' The shared fields live for the whole application domain. The string resource and the
            ' file dependency list are read on the first construction only and reused by every
            ' later instance.
            If Not __initialized Then
                ' ReadStringResource loads the block of static page text. The resource-based
                ' literals in the builders and the WriteUTF8ResourceString calls in the head
                ' render method cut their slices from this block.
                __stringResource = Me.ReadStringResource()
                ' New String(1) gives an upper bound of 1, so the array has exactly two slots, 0
                ' and 1: one for the markup file and one for its code file.
                Dim dependencies As String() = New String(1) {}
                dependencies(0) = "~/CSSD/CSSDprocessEnd.aspx"
                dependencies(1) = "~/CSSD/CSSDprocessEnd.aspx.vb"
                ' The wrapped list records which files this page is built from. The framework uses
                ' it to notice when either the .aspx or the .aspx.vb file changes.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is in seconds: 30,000,000 s is about 347 days (30,000,000 / 86,400).
            ' This lifts the time limit on this page's requests. It applies only when the
            ' application is not compiled in debug mode.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' With auto events off, handlers such as Page_Load in the base class are not wired up by
        ''' name. Every handler must be attached with Handles or AddHandler.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            ' HtmlTitle renders as the title element and writes its child controls between the
            ' tags. The literal added below is the only child, so it becomes the browser window
            ' title.
            Dim title As New HtmlTitle()
            Dim parser As IParserAccessor = title
            parser.AddParsedSubObject(New LiteralControl("Sterilization Process End"))
            Return title
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            ' HtmlLink renders a single link element. Href becomes the href attribute, and the
            ' attribute accessor adds rel and type as plain attributes beside it.
            Dim link As New HtmlLink()
            Dim attrs As IAttributeAccessor = link
            ' The path is relative to the page's folder ~/CSSD/, so ../css/ points to the css
            ' folder at the application root, not to one under CSSD.
            link.Href = "../css/EMRStyle.css"
            attrs.SetAttribute("rel", "stylesheet")
            attrs.SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            Dim attrs As IAttributeAccessor = link
            link.Href = "../css/LaundryStyle.css"
            attrs.SetAttribute("rel", "stylesheet")
            attrs.SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            Dim attrs As IAttributeAccessor = link
            link.Href = "../css/EMRStyle.css"
            attrs.SetAttribute("rel", "stylesheet")
            attrs.SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            Dim attrs As IAttributeAccessor = link
            ' This jQuery UI theme sheet is the fifth head child, Controls(4). It is the last tag
            ' written before the first resource slice in the head render method.
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            attrs.SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As New HtmlLink()
            Dim attrs As IAttributeAccessor = link
            ' Here rel and type are set before Href. The order makes no difference, because
            ' HtmlLink writes all its attributes only when it renders.
            attrs.SetAttribute("rel", "stylesheet")
            attrs.SetAttribute("type", "text/css")
            ' This path has no ../ prefix, so it resolves under the page's own folder as
            ' /CSSD/Fortimepick/second/. The other sheets sit one level up.
            link.Href = "Fortimepick/second/jquery.timepicker.css"
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim link As New HtmlLink()
            Dim attrs As IAttributeAccessor = link
            ' This sheet becomes Controls(6). The head render method writes it right after the
            ' date-time picker script tag, which it emits as raw text.
            link.Href = "../CSS/jquery.datetimepicker.css"
            attrs.SetAttribute("rel", "stylesheet")
            attrs.SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            ' HtmlHead registers itself as the page header during init. Page.Header returns it,
            ' and the framework adds theme style links to it.
            Dim head As New HtmlHead("head")
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(__BuildControl__control3())
            parser.AddParsedSubObject(__BuildControl__control4())
            parser.AddParsedSubObject(__BuildControl__control5())
            parser.AddParsedSubObject(__BuildControl__control6())
            parser.AddParsedSubObject(__BuildControl__control7())
            parser.AddParsedSubObject(__BuildControl__control8())
            parser.AddParsedSubObject(__BuildControl__control9())
            ' Once a render delegate is set, the head no longer writes its children on its own.
            ' __Render__control2 receives the head as parameterContainer and writes the children
            ' with resource text and script in between.
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control2))
            Return head
        End Function

        ''' <summary>
        ''' Writes the head's children by position. Controls(0) to Controls(6) must stay in the
        ''' order __BuildControl__control2 adds them: the title, three style sheets, the jQuery UI
        ''' sheet, the time picker sheet and the date-time picker sheet. Adding or removing a head
        ''' child shifts every index below, so the wrong tag renders or ArgumentOutOfRangeException
        ''' is thrown.
        ''' </summary>
        Private Sub __Render__control2(__w As HtmlTextWriter, parameterContainer As Control)
            ' Each RenderControl call writes one child tag straight to the shared writer. The
            ' output order is the order of these calls, mixed with the raw writes below, and not
            ' the plain walk of the collection.
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            ' The string resource is read in back-to-back slices, where each start is the previous
            ' start plus its length. For example, 0 + 610 = 610, 610 + 5012 = 5622 and 5622 + 6359
            ' = 11981. If one length changes without moving every later start, page text is cut
            ' off or repeated.
            Me.WriteUTF8ResourceString(__w, 0, 610, True)
            ' Controls(5) is the time picker sheet. The first resource slice is written just
            ' before it, so that slice's text sits between the jQuery UI sheet and this link in
            ' the head.
            parameterContainer.Controls(5).RenderControl(__w)
            ' The date-time picker script goes out as raw text rather than as a child control. It
            ' takes no slot in Controls, so indexes 5 and 6 stay put. Its src is read against
            ' /CSSD/, which points at jqueryui/js under the application root.
            __w.Write(vbCrLf & "         <script type=""text/javascript"" src=""../jqueryui/js/jquery.datetimepicker.js"" charset=""utf-8""></script>" & vbCrLf & "    ")
            ' Controls(6), the date-time picker sheet, is written after its script tag and before
            ' the slice that starts at 610.
            parameterContainer.Controls(6).RenderControl(__w)
            ' This slice starts at 610, where the first ended (0 + 610). The encoded
            ' FromAppointment value follows it directly, so the slice's text ends where the
            ' script's quoted string begins.
            Me.WriteUTF8ResourceString(__w, 610, 5012, True)
            ' The request value is placed inside a quoted JavaScript string in the page script, so
            ' it is encoded first. Otherwise a quote or line break in the query string would end
            ' the string and change the script. An absent parameter encodes to an empty string.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("FromAppointment")))
            ' The slice runs from 5622 up to index 11980. It sits between the two request values
            ' and ends where the script string for the Frompendingbooking value opens.
            Me.WriteUTF8ResourceString(__w, 5622, 6359, True)
            ' Request() looks in the query string, form, cookies and server variables, in that
            ' order. A form field or cookie with this name is therefore picked up as well.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Frompendingbooking")))
            ' Closes the quoted string that the preceding script text opened. When the lower-cased
            ' Frompendingbooking value is "yes", the script closes the AppointmentDiv jQuery UI
            ' dialog in the parent window. This only has an effect when the page is loaded in a
            ' frame whose parent holds that dialog.
            __w.Write("').toLowerCase() == ""yes"") {" & vbCrLf & "                    window.parent.$('#AppointmentDiv').dialog('close');" & vbCrLf & "                }" & vbCrLf & "                if ($.trim('")
            ' FromAppointment is written a second time because the script tests it in two places.
            ' Both copies go through the same encoding.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("FromAppointment")))
            ' 11981 + 8534 = 20515, which is the first start used in DataEntryRow_1. The slices
            ' continue across the builder methods in build order, up to 31810 + 601 in form1.
            Me.WriteUTF8ResourceString(__w, 11981, 8534, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            ' EnablePartialRendering is left at its default of True. That is what lets the
            ' UpdatePanels in the form refresh through asynchronous postbacks instead of full page
            ' loads.
            Dim manager As New ScriptManager()
            ' The base class field points at this instance as soon as it exists, and the other
            ' builders do the same. This is how code in the base class reaches the page's
            ' controls.
            ScriptManager1 = manager
            ' The ID must match the base class field name, and client script and UpdatePanels find
            ' the manager through the page, not by this string.
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtStrlznMchn() As HtmlInputText
            ' The machine entry box is an HtmlInputText, so it renders as a plain input element.
            ' Its Value is refilled from the posted form only when the browser actually sends the
            ' field.
            Dim input As New HtmlInputText()
            txtStrlznMchn = input
            Dim attrs As IAttributeAccessor = input
            ' The inline width of 95% sets the on-screen width. Size 20 is still written as the
            ' size attribute but is overridden visually.
            attrs.SetAttribute("style", "width:95%")
            attrs.SetAttribute("type", "text")
            input.Size = 20
            ' Browsers leave disabled inputs out of the form post. A value that script puts into
            ' this box is not posted through it.
            input.Disabled = True
            input.ID = "txtStrlznMchn"
            ' The Mandatory class is set on six entry boxes on this page: txtStrlznMchn, txtDate,
            ' txtTimeSlot, txtProcessedBy, txtBatchNo and txtExpiryDate.
            attrs.SetAttribute("class", "Mandatory")
            ' Tab indexes 1 to 5 run across the first entry block in this order: machine, schedule
            ' date, time slot, processed by, Doc#.
            attrs.SetAttribute("tabindex", "1")
            ' autofocus is a boolean attribute, so an empty value is enough to turn it on. Several
            ' inputs on the page carry it: txtProcessedBy, txtDocNo and four of the search boxes
            ' besides this one.
            attrs.SetAttribute("autofocus", "")
            input.Value = ""
            attrs.SetAttribute("placeholder", "Sterilization Machine")
            input.MaxLength = 10
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtStrlznMchnActiveList() As HtmlInputHidden
            ' Renders as input type="hidden" with id and name txtStrlznMchnActiveList. It starts
            ' with no value, and whatever the browser holds in it is posted back and readable
            ' through Value.
            Dim hidden As New HtmlInputHidden()
            txtStrlznMchnActiveList = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "txtStrlznMchnActiveList"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtStrlznMchnHideList() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' This field and txtStrlznMchnActiveList follow the machine box in DataEntryRow_1,
            ' separated only by whitespace literals. The pair travels with the box in the markup.
            txtStrlznMchnHideList = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "txtStrlznMchnHideList"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDate() As HtmlInputText
            Dim input As New HtmlInputText()
            txtDate = input
            Dim attrs As IAttributeAccessor = input
            ' Size 12 sets the visible width in characters here, because this box has no inline
            ' width style to override it.
            input.Size = 12
            attrs.SetAttribute("type", "text")
            input.Disabled = True
            input.MaxLength = 30
            ' No naming container lies between this box and the page, because UpdatePanel and
            ' HtmlForm do not implement INamingContainer. The rendered id is therefore exactly
            ' txtDate, which the NewCal call below relies on.
            input.ID = "txtDate"
            ' The onclick script refers to the box by its id. Renaming the ID means changing the
            ' string passed to NewCal as well.
            attrs.SetAttribute("onclick", "javascript:NewCal('txtDate','ddmmyyyy')")
            attrs.SetAttribute("class", "Mandatory")
            attrs.SetAttribute("tabindex", "2")
            attrs.SetAttribute("placeholder", "Schedule Date")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtTimeSlot() As HtmlInputText
            ' The time slot box is built like the date box: disabled and marked Mandatory. It has
            ' tab index 3 in the entry sequence.
            Dim input As New HtmlInputText()
            txtTimeSlot = input
            Dim attrs As IAttributeAccessor = input
            attrs.SetAttribute("type", "text")
            input.ID = "txtTimeSlot"
            input.Disabled = True
            input.MaxLength = 10
            input.Size = 13
            input.Value = ""
            attrs.SetAttribute("tabindex", "3")
            attrs.SetAttribute("class", "Mandatory")
            ' NumbersOnly runs on key presses only. Pasted text and values set by script are not
            ' filtered.
            attrs.SetAttribute("onkeypress", "return NumbersOnly(event);")
            ' The title attribute shows as a tooltip on hover and repeats the placeholder text, so
            ' the label stays visible once a value fills the box.
            attrs.SetAttribute("title", "Time Slot")
            attrs.SetAttribute("placeholder", "Time Slot")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidTxtDuration() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' Five hidden fields follow the time slot box in DataEntryRow_1: duration, start time,
            ' start date, end time and end date. They are not disabled, so their values are posted
            ' back even though the visible boxes beside them are not.
            hidTxtDuration = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidTxtDuration"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidstarttime() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' The ID is also the rendered id and name, since no naming container wraps this field.
            ' Script or server code that reads it by name must use hidstarttime exactly, including
            ' its case.
            hidstarttime = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidstarttime"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidstartDate() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' This field follows hidstarttime in the same cell, and the whitespace literals
            ' between them carry no markup.
            hidstartDate = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidstartDate"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidEndtime() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' This field and hidEndDate are the last two of the five hidden time fields before the
            ' processed-by slice starts at 22275.
            hidEndtime = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidEndtime"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidEndDate() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' This is the last hidden field before the resource slice at 22275. That slice takes
            ' the markup on to the processed-by box.
            hidEndDate = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidEndDate"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtProcessedBy() As HtmlInputText
            ' The processed-by box mirrors the machine box: disabled, Mandatory, a 10-character
            ' limit and a hidden active/hide pair after it.
            Dim input As New HtmlInputText()
            txtProcessedBy = input
            Dim attrs As IAttributeAccessor = input
            ' The inline width of 80% overrides the visual width of Size 20.
            attrs.SetAttribute("style", "width:80%;")
            attrs.SetAttribute("type", "text")
            input.Size = 20
            input.Disabled = True
            input.ID = "txtProcessedBy"
            attrs.SetAttribute("class", "Mandatory")
            attrs.SetAttribute("tabindex", "4")
            attrs.SetAttribute("autofocus", "")
            input.Value = ""
            attrs.SetAttribute("placeholder", "Processed By")
            input.MaxLength = 10
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtProcessedByActiveList() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' This is the processed-by counterpart of txtStrlznMchnActiveList. Like the rest, it
            ' is posted back as a hidden field with its own id.
            txtProcessedByActiveList = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "txtProcessedByActiveList"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtProcessedByHideList() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' The processed-by hide list sits between txtProcessedByActiveList and the slice that
            ' starts at 22900.
            txtProcessedByHideList = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "txtProcessedByHideList"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDocNo() As HtmlInputText
            Dim input As New HtmlInputText()
            ' The Doc# box is the only disabled entry box in DataEntryRow_1 without the Mandatory
            ' class. It is the last of the five in tab order, at index 5.
            txtDocNo = input
            Dim attrs As IAttributeAccessor = input
            attrs.SetAttribute("type", "text")
            input.Size = 10
            attrs.SetAttribute("style", "width:40%")
            input.Disabled = True
            ' NumbersOnly is wired to key presses here too. Because the box is disabled, key
            ' presses reach it only after script enables it.
            attrs.SetAttribute("onkeypress", "return NumbersOnly(event);")
            attrs.SetAttribute("tabindex", "5")
            input.ID = "txtDocNo"
            attrs.SetAttribute("autofocus", "")
            input.Value = ""
            attrs.SetAttribute("placeholder", "Doc#")
            input.MaxLength = 10
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDataEntryRow_1() As HtmlGenericControl
            ' DataEntryRow_1 is a server div, so it renders with id DataEntryRow_1. Server code
            ' can drop the whole first entry block from the output by setting its Visible to
            ' False.
            Dim div As New HtmlGenericControl("div")
            DataEntryRow_1 = div
            ' The div is built inside UpdatePanel1's content template. TemplateControl is set to
            ' this page directly, so skins, relative URLs and binding resolve against the page.
            div.TemplateControl = Me
            div.ID = "DataEntryRow_1"
            Dim attrs As IAttributeAccessor = div
            attrs.SetAttribute("style", " width: 100%; color: Black;  padding: 6px;background-color: rgb(240, 240, 240);box-sizing:border-box;")
            attrs.SetAttribute("class", "LGBorder")
            Dim parser As IParserAccessor = div
            ' A resource-based literal keeps only a start and a length into the shared text block.
            ' 20515 + 658 = 21173, which is where the next slice below begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20515, 658, True))
            parser.AddParsedSubObject(__BuildControltxtStrlznMchn())
            ' Whitespace between controls is kept as literal controls, so the output keeps its
            ' line breaks. These literals take child slots but add no elements.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            parser.AddParsedSubObject(__BuildControltxtStrlznMchnActiveList())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            parser.AddParsedSubObject(__BuildControltxtStrlznMchnHideList())
            ' 21173 + 624 = 21797, the start of the slice after the date box.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21173, 624, True))
            parser.AddParsedSubObject(__BuildControltxtDate())
            ' 21797 + 478 = 22275, the start of the slice before the processed-by box.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21797, 478, True))
            parser.AddParsedSubObject(__BuildControltxtTimeSlot())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            parser.AddParsedSubObject(__BuildControlhidTxtDuration())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            parser.AddParsedSubObject(__BuildControlhidstarttime())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                         "))
            parser.AddParsedSubObject(__BuildControlhidstartDate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            parser.AddParsedSubObject(__BuildControlhidEndtime())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                         "))
            parser.AddParsedSubObject(__BuildControlhidEndDate())
            ' 22275 + 625 = 22900. Then 22900 + 593 = 23493, which is where the reading cell in
            ' DataEntryRow_3 picks up.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(22275, 625, True))
            parser.AddParsedSubObject(__BuildControltxtProcessedBy())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            parser.AddParsedSubObject(__BuildControltxtProcessedByActiveList())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            parser.AddParsedSubObject(__BuildControltxtProcessedByHideList())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(22900, 593, True))
            parser.AddParsedSubObject(__BuildControltxtDocNo())
            ' This literal closes the cell, row and table opened in the resource slices before it.
            ' The HTML nesting spans several literals, so reordering children here breaks the page
            ' structure.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                   " & vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                                </table>" & vbCrLf & "                             "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtPreVaccum() As HtmlInputText
            ' The pre-vacuum box is enabled and filtered by NumbersOnly. Unlike the first entry
            ' block, it is open for typing as soon as the page loads.
            Dim input As New HtmlInputText()
            txtPreVaccum = input
            Dim attrs As IAttributeAccessor = input
            ' Size 5 is written out, but the inline width of 32% decides the on-screen width.
            input.Size = 5
            attrs.SetAttribute("type", "text")
            ' MaxLength limits typing in the browser only. A posted value can still be longer.
            input.MaxLength = 8
            input.ID = "txtPreVaccum"
            attrs.SetAttribute("style", "width:32%;")
            ' Many fields share tabindex 2. Ties are visited in document order, so moving markup
            ' changes the tab sequence within this group.
            attrs.SetAttribute("tabindex", "2")
            attrs.SetAttribute("onkeypress", "return NumbersOnly(event);")
            attrs.SetAttribute("placeholder", "Pre Vaccum")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnPreVaccum() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' Three reading boxes have a hidden twin right after them: txtPreVaccum with
            ' hdnPreVaccum, txtStTemp with hdnStTemp and txtExuast with hdnExuast. Pressure, last
            ' vacuum and humidity have none.
            hdnPreVaccum = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnPreVaccum"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtStTemp() As HtmlInputText
            Dim input As New HtmlInputText()
            ' The temperature box follows the same pattern as pre-vacuum: 8 characters,
            ' NumbersOnly and width 32%.
            txtStTemp = input
            Dim attrs As IAttributeAccessor = input
            input.Size = 5
            attrs.SetAttribute("type", "text")
            input.MaxLength = 8
            input.ID = "txtStTemp"
            attrs.SetAttribute("onkeypress", "return NumbersOnly(event);")
            attrs.SetAttribute("tabindex", "2")
            attrs.SetAttribute("placeholder", "Steril Temp")
            attrs.SetAttribute("style", "width:32%;")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnStTemp() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' This is the hidden twin of txtStTemp. It sits after the degrees-C label and before
            ' the slice at 24583.
            hdnStTemp = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnStTemp"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtStPressure() As HtmlInputText
            Dim input As New HtmlInputText()
            txtStPressure = input
            Dim attrs As IAttributeAccessor = input
            input.Size = 5
            attrs.SetAttribute("type", "text")
            ' This is the only reading field with no NumbersOnly handler, and it allows 25
            ' characters against 8 for the others. It can hold non-digit text, so code that parses
            ' it must not assume digits.
            input.MaxLength = 25
            input.ID = "txtStPressure"
            attrs.SetAttribute("tabindex", "2")
            attrs.SetAttribute("placeholder", "Steril Pressure")
            attrs.SetAttribute("style", "width:32%;")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtExuast() As HtmlInputText
            Dim input As New HtmlInputText()
            ' The exhaust box is 30% wide where pre-vacuum and temperature are 32%. Its other
            ' settings match theirs.
            txtExuast = input
            Dim attrs As IAttributeAccessor = input
            input.Size = 5
            attrs.SetAttribute("type", "text")
            input.MaxLength = 8
            input.ID = "txtExuast"
            attrs.SetAttribute("style", "width:30%;")
            attrs.SetAttribute("onkeypress", "return NumbersOnly(event);")
            attrs.SetAttribute("tabindex", "2")
            attrs.SetAttribute("placeholder", "Exuast")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnExuast() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' This is the hidden twin of txtExuast. It sits after the min label and before the
            ' slice at 25660.
            hdnExuast = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnExuast"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtLastVaccum() As HtmlInputText
            Dim input As New HtmlInputText()
            ' The last vacuum box has no hidden twin. Its value reaches the server only through
            ' its own Value.
            txtLastVaccum = input
            Dim attrs As IAttributeAccessor = input
            input.Size = 5
            attrs.SetAttribute("type", "text")
            input.MaxLength = 8
            input.ID = "txtLastVaccum"
            attrs.SetAttribute("style", "width:30%;")
            attrs.SetAttribute("onkeypress", "return NumbersOnly(event);")
            attrs.SetAttribute("tabindex", "2")
            attrs.SetAttribute("placeholder", "Last Vaccum")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxthumidity() As HtmlInputText
            Dim input As New HtmlInputText()
            ' The humidity box is the last reading field. The literal after it carries its unit
            ' and closes the nested layout.
            txthumidity = input
            Dim attrs As IAttributeAccessor = input
            input.Size = 5
            attrs.SetAttribute("type", "text")
            input.MaxLength = 8
            input.ID = "txthumidity"
            attrs.SetAttribute("style", "width:30%;")
            attrs.SetAttribute("onkeypress", "return NumbersOnly(event);")
            attrs.SetAttribute("tabindex", "2")
            attrs.SetAttribute("placeholder", "Humidity")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlTableCell
            ' HtmlTableCell("td") renders a td element. Align = "center" becomes the align
            ' attribute and centres the cell's content.
            Dim cell As New HtmlTableCell("td")
            cell.Align = "center"
            Dim parser As IParserAccessor = cell
            ' 23493 + 561 = 24054, the next start. The slices in this cell run back to back until
            ' 26216 + 542 = 26758, where DataEntryRow_2's cell begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(23493, 561, True))
            parser.AddParsedSubObject(__BuildControltxtPreVaccum())
            ' Unit labels follow the boxes as literal text: min for pre-vacuum and exhaust,
            ' degrees C for temperature and g/m3 for humidity.
            parser.AddParsedSubObject(New LiteralControl("&nbsp;min" & vbCrLf & "                                                      "))
            parser.AddParsedSubObject(__BuildControlhdnPreVaccum())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(24054, 529, True))
            parser.AddParsedSubObject(__BuildControltxtStTemp())
            parser.AddParsedSubObject(New LiteralControl("&nbsp;<sup>o</sup>C" & vbCrLf & "                                                     "))
            parser.AddParsedSubObject(__BuildControlhdnStTemp())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(24583, 537, True))
            parser.AddParsedSubObject(__BuildControltxtStPressure())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(25120, 540, True))
            parser.AddParsedSubObject(__BuildControltxtExuast())
            parser.AddParsedSubObject(New LiteralControl("&nbsp;min" & vbCrLf & "                                                     "))
            parser.AddParsedSubObject(__BuildControlhdnExuast())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(25660, 556, True))
            parser.AddParsedSubObject(__BuildControltxtLastVaccum())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26216, 542, True))
            parser.AddParsedSubObject(__BuildControltxthumidity())
            ' This literal ends the div, row and table nested inside this cell. It must stay the
            ' cell's last child so the nesting closes before the HtmlTableCell writes its own
            ' closing td.
            parser.AddParsedSubObject(New LiteralControl("&nbsp;g/m<sup>3</sup>" & vbCrLf & "                                                </div>" & vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    </table>" & vbCrLf & "                                "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(__ctrl As HtmlTableCellCollection)
            ' HtmlTableRow accepts only HtmlTableCell children. Cells are therefore added through
            ' the row's Cells collection rather than as parsed sub-objects.
            __ctrl.Add(__BuildControl__control12())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDataEntryRow_3() As HtmlTableRow
            ' DataEntryRow_3 holds the reading boxes. In the shared table it is placed before
            ' DataEntryRow_2, even though its number is higher.
            Dim row As New HtmlTableRow()
            DataEntryRow_3 = row
            row.TemplateControl = Me
            row.ID = "DataEntryRow_3"
            Dim attrs As IAttributeAccessor = row
            attrs.SetAttribute("style", "background-color: transparent;")
            ' Both data entry rows use the class TableHead2 with a transparent background. The
            ' rows look alike and differ only in their fields.
            attrs.SetAttribute("class", "TableHead2")
            __BuildControl__control11(row.Cells)
            Return row
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtBatchNo() As HtmlInputText
            ' The batch box allows 30 characters and no key filter, so it accepts letters and
            ' digits.
            Dim input As New HtmlInputText()
            txtBatchNo = input
            Dim attrs As IAttributeAccessor = input
            input.Size = 15
            attrs.SetAttribute("type", "text")
            input.MaxLength = 30
            input.ID = "txtBatchNo"
            attrs.SetAttribute("style", "width:50%;")
            attrs.SetAttribute("class", "Mandatory")
            attrs.SetAttribute("tabindex", "2")
            attrs.SetAttribute("placeholder", "Batch #")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnbatchno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' This is the hidden twin of txtBatchNo, placed directly after it in the cell.
            hdnbatchno = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnbatchno"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtStTime() As HtmlInputText
            Dim input As New HtmlInputText()
            ' The sterilization time box is numeric-only, limited to 8 characters and 60% wide. It
            ' has no hidden twin.
            txtStTime = input
            Dim attrs As IAttributeAccessor = input
            input.Size = 15
            attrs.SetAttribute("type", "text")
            input.MaxLength = 8
            input.ID = "txtStTime"
            attrs.SetAttribute("style", "width:60%;")
            attrs.SetAttribute("onkeypress", "return NumbersOnly(event);")
            attrs.SetAttribute("tabindex", "2")
            attrs.SetAttribute("placeholder", "Steril Time")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtExpiryDate() As HtmlInputText
            Dim input As New HtmlInputText()
            ' The expiry date box is enabled and opens the calendar on click. It has no key
            ' filter, so typed text is not checked in the browser.
            txtExpiryDate = input
            Dim attrs As IAttributeAccessor = input
            input.Size = 12
            attrs.SetAttribute("type", "text")
            input.MaxLength = 30
            input.ID = "txtExpiryDate"
            attrs.SetAttribute("style", "width:60%;")
            ' This field passes 'dd/mm/yyyy' to NewCal, while txtDate and txtDateSearch pass
            ' 'ddmmyyyy'. The two date boxes do not share one format argument.
            attrs.SetAttribute("onclick", "javascript:NewCal('txtExpiryDate','dd/mm/yyyy')")
            attrs.SetAttribute("class", "Mandatory")
            attrs.SetAttribute("tabindex", "2")
            attrs.SetAttribute("placeholder", "Expiry Date")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnexpdate() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' This is the hidden twin of txtExpiryDate, written between the date box and the slice
            ' at 28424.
            hdnexpdate = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnexpdate"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtrealEndTime() As HtmlInputText
            Dim input As New HtmlInputText()
            ' The real end time box has no Mandatory class, unlike batch and expiry. Its value
            ' reaches the server only through its own Value.
            txtrealEndTime = input
            Dim attrs As IAttributeAccessor = input
            input.Size = 20
            attrs.SetAttribute("type", "text")
            input.MaxLength = 30
            attrs.SetAttribute("style", "width:60%;")
            input.ID = "txtrealEndTime"
            ' Unlike disabled, readonly still posts the field. A time written here by script does
            ' reach the server.
            attrs.SetAttribute("readonly", "readonly")
            attrs.SetAttribute("tabindex", "2")
            attrs.SetAttribute("placeholder", "Real End Time")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlTableCell
            ' This cell for DataEntryRow_2 is centred like the reading cell and holds batch, time,
            ' expiry and real end time.
            Dim cell As New HtmlTableCell("td")
            cell.Align = "center"
            Dim parser As IParserAccessor = cell
            ' 26758 + 567 = 27325. This cell's slices then run on until 28983 + 280 = 29263, where
            ' the search cell begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26758, 567, True))
            parser.AddParsedSubObject(__BuildControltxtBatchNo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                      "))
            parser.AddParsedSubObject(__BuildControlhdnbatchno())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27325, 534, True))
            parser.AddParsedSubObject(__BuildControltxtStTime())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27859, 565, True))
            parser.AddParsedSubObject(__BuildControltxtExpiryDate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            parser.AddParsedSubObject(__BuildControlhdnexpdate())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(28424, 559, True))
            parser.AddParsedSubObject(__BuildControltxtrealEndTime())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(28983, 280, True))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(__ctrl As HtmlTableCellCollection)
            __ctrl.Add(__BuildControl__control14())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDataEntryRow_2() As HtmlTableRow
            ' DataEntryRow_2 is the second row of the shared table, after DataEntryRow_3. Its
            ' Visible property can hide batch, time, expiry and real end time together.
            Dim row As New HtmlTableRow()
            DataEntryRow_2 = row
            row.TemplateControl = Me
            row.ID = "DataEntryRow_2"
            Dim attrs As IAttributeAccessor = row
            attrs.SetAttribute("style", "background-color: transparent;")
            attrs.SetAttribute("class", "TableHead2")
            __BuildControl__control13(row.Cells)
            Return row
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtStrlznMchnSearch() As HtmlInputText
            Dim input As New HtmlInputText()
            ' The search boxes are enabled, unlike the first entry block. Tab indexes 13 to 18
            ' take them from left to right: machine, date, time slot, duration, processed by,
            ' Doc#.
            txtStrlznMchnSearch = input
            Dim attrs As IAttributeAccessor = input
            attrs.SetAttribute("style", "width: 80%;margin-left:5px;")
            attrs.SetAttribute("type", "text")
            input.Size = 20
            input.ID = "txtStrlznMchnSearch"
            attrs.SetAttribute("tabindex", "13")
            attrs.SetAttribute("autofocus", "")
            input.Value = ""
            attrs.SetAttribute("placeholder", "Sterilization Machine")
            input.MaxLength = 10
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtStrlznMchnActiveListSearch() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' The search machine box has its own active/hide pair, separate from the entry box's
            ' pair, so the two machines can hold different lists.
            txtStrlznMchnActiveListSearch = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "txtStrlznMchnActiveListSearch"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtStrlznMchnHideListSearch() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' This field is the last child before the literal that closes the machine search cell
            ' and opens the date cell.
            txtStrlznMchnHideListSearch = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "txtStrlznMchnHideListSearch"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDateSearch() As HtmlInputText
            Dim input As New HtmlInputText()
            ' The search date box is enabled, so the NewCal click handler can fire at once. Its id
            ' is txtDateSearch for the same naming-container reason as txtDate.
            txtDateSearch = input
            Dim attrs As IAttributeAccessor = input
            attrs.SetAttribute("style", "width: 80%;")
            input.Size = 12
            attrs.SetAttribute("type", "text")
            input.MaxLength = 30
            input.ID = "txtDateSearch"
            attrs.SetAttribute("onclick", "javascript: NewCal('txtDateSearch', 'ddmmyyyy')")
            attrs.SetAttribute("tabindex", "14")
            attrs.SetAttribute("placeholder", "Schedule Date")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtTimeSlotSearch() As HtmlInputText
            Dim input As New HtmlInputText()
            ' Unlike txtTimeSlot, this search box has no NumbersOnly key filter and no Mandatory
            ' class.
            txtTimeSlotSearch = input
            Dim attrs As IAttributeAccessor = input
            attrs.SetAttribute("style", "width: 80%;")
            attrs.SetAttribute("type", "text")
            input.ID = "txtTimeSlotSearch"
            input.MaxLength = 10
            input.Size = 13
            input.Value = ""
            attrs.SetAttribute("tabindex", "15")
            attrs.SetAttribute("title", "Time Slot")
            attrs.SetAttribute("placeholder", "Time Slot")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidTxtDurationSearch() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' This hidden field sits in the time slot search cell, right after the visible box.
            hidTxtDurationSearch = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidTxtDurationSearch"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDurationSearch() As HtmlInputText
            Dim input As New HtmlInputText()
            ' Duration has a visible box only on the search side. On the entry side, duration is
            ' held in the hidden field hidTxtDuration.
            txtDurationSearch = input
            Dim attrs As IAttributeAccessor = input
            attrs.SetAttribute("style", "width: 80%;")
            attrs.SetAttribute("type", "text")
            input.Size = 10
            attrs.SetAttribute("onkeypress", "return NumbersOnly(event);")
            attrs.SetAttribute("tabindex", "16")
            input.ID = "txtDurationSearch"
            attrs.SetAttribute("autofocus", "")
            input.Value = ""
            attrs.SetAttribute("placeholder", "Duration")
            input.MaxLength = 10
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtProcessedBySearch() As HtmlInputText
            Dim input As New HtmlInputText()
            ' The processed-by search box has a 10-character limit and no key filter, and its own
            ' active/hide pair follows it.
            txtProcessedBySearch = input
            Dim attrs As IAttributeAccessor = input
            attrs.SetAttribute("style", "width: 80%;")
            attrs.SetAttribute("type", "text")
            input.Size = 20
            input.ID = "txtProcessedBySearch"
            attrs.SetAttribute("tabindex", "17")
            attrs.SetAttribute("autofocus", "")
            input.Value = ""
            attrs.SetAttribute("placeholder", "Processed By")
            input.MaxLength = 10
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtProcessedByActiveListSearch() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' This is the search counterpart of txtProcessedByActiveList and is posted back on its
            ' own.
            txtProcessedByActiveListSearch = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "txtProcessedByActiveListSearch"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtProcessedByHideListSearch() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' This field ends the processed-by search cell, and the literal after it opens the
            ' Doc# cell.
            txtProcessedByHideListSearch = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "txtProcessedByHideListSearch"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDocNoSearch() As HtmlInputText
            Dim input As New HtmlInputText()
            ' The Doc# search box is numeric-only, like the entry Doc# box, and sits at tab index
            ' 18.
            txtDocNoSearch = input
            Dim attrs As IAttributeAccessor = input
            attrs.SetAttribute("style", "width: 80%;")
            attrs.SetAttribute("type", "text")
            input.Size = 10
            attrs.SetAttribute("onkeypress", "return NumbersOnly(event);")
            attrs.SetAttribute("tabindex", "18")
            input.ID = "txtDocNoSearch"
            attrs.SetAttribute("autofocus", "")
            input.Value = ""
            attrs.SetAttribute("placeholder", "Doc#")
            input.MaxLength = 10
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As ListItem
            Dim item As New ListItem()
            ' The server reads the Value strings "yes", "no" and "all". The Text is display only
            ' and can change freely.
            item.Value = "yes"
            item.Text = "Batch and Expiry updated data only"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As ListItem
            Dim item As New ListItem()
            ' "no" is what SelectedValue returns until the user picks another entry, so the first
            ' search uses this filter.
            item.Selected = True
            item.Value = "no"
            item.Text = "Except Batch and Expiry updated data"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As ListItem
            Dim item As New ListItem()
            ' "all" is the third filter value, after "yes" and "no".
            item.Value = "all"
            item.Text = "Show All data"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(__ctrl As ListItemCollection)
            ' The three items render as options in this order: yes, no, all. Only the second is
            ' marked Selected.
            __ctrl.Add(__BuildControl__control18())
            __ctrl.Add(__BuildControl__control19())
            __ctrl.Add(__BuildControl__control20())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDRPserachDataViewStatus() As DropDownList
            ' DropDownList posts its selected value. SelectedValue on the server reads the Value
            ' string of the chosen item, not its Text.
            Dim list As New DropDownList()
            DRPserachDataViewStatus = list
            ' ApplyStyleSheetSkin applies the page's style sheet theme skin for DropDownList, if
            ' one exists, before the properties below are set.
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DRPserachDataViewStatus"
            Dim attrs As IAttributeAccessor = list
            attrs.SetAttribute("style", "width: 80%;")
            ' TabIndex 19 puts the filter list after the six search boxes and before btnSearch at
            ' 20.
            list.TabIndex = 19
            ' A size of 1 keeps the list a single-line drop-down rather than a list box.
            attrs.SetAttribute("size", "1")
            ' ForeColor is written as an inline color style, so the option text appears in navy.
            list.ForeColor = System.Drawing.Color.Navy
            ' The items are added last, after all list properties are set. Their order in the
            ' collection is the order shown.
            __BuildControl__control17(list.Items)
            Return list
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearch() As Button
            ' A server Button raises Click on the server when it posts back. With
            ' UseSubmitBehavior left on, it renders as a submit input.
            Dim btn As New Button()
            btnSearch = btn
            btn.ApplyStyleSheetSkin(Me)
            ' cmdSearch in the footer also uses access key R.
            btn.AccessKey = "R"
            CType(btn, IAttributeAccessor).SetAttribute("Style", "cursor: pointer;")
            btn.ID = "btnSearch"
            btn.CssClass = "NewButton"
            btn.TabIndex = 20
            btn.Text = "Search[Alt+R]"
            Return btn
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnClose() As Button
            Dim btn As New Button()
            btnClose = btn
            btn.ApplyStyleSheetSkin(Me)
            ' The inline style adds a 2px left margin to space this button from btnSearch when
            ' both are shown.
            CType(btn, IAttributeAccessor).SetAttribute("Style", "cursor: pointer; margin-left: 2px;")
            btn.ID = "btnClose"
            btn.CssClass = "NewButton"
            ' An invisible control is not rendered at all. Client script cannot find this button,
            ' and it cannot post back until server code sets Visible to True.
            btn.Visible = False
            btn.TabIndex = 21
            btn.Text = "Close"
            Return btn
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlTxtInit() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' TxtInit is a hidden field in the search cell. It sits between the buttons and the
            ' slice that leads into the results grid.
            TxtInit = hidden
            hidden.ID = "TxtInit"
            Dim attrs As IAttributeAccessor = hidden
            attrs.SetAttribute("type", "hidden")
            attrs.SetAttribute("style", "size: 10; width: 36px;")
            hidden.Name = "TxtInit"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(__ctrl As TableItemStyle)
            ' Every data row gets the grdItemStyle class. The grid builder sets only RowStyle,
            ' HeaderStyle, PagerSettings and PagerStyle, so no alternating row style is set here.
            __ctrl.CssClass = "grdItemStyle"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control22(__ctrl As TableItemStyle)
            ' The header row gets the grdHeader class on top of any per-column header alignment.
            __ctrl.CssClass = "grdHeader"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(__ctrl As PagerSettings)
            ' NumericFirstLast shows up to PageButtonCount page numbers, 10 by default, plus First
            ' and Last links. With 25 pages, for example, the numbers appear in groups of ten with
            ' an ellipsis link to the next group.
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(__ctrl As TableItemStyle)
            ' The pager row gets the pgr class.
            __ctrl.CssClass = "pgr"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As ImageButton
            ' An ImageButton renders as input type="image" and posts back its click coordinates.
            ' The GridView receives its command through event bubbling.
            Dim editButton As New ImageButton()
            editButton.TemplateControl = Me
            editButton.ApplyStyleSheetSkin(Me)
            ' Every row repeats the ID imgEdit. Each GridViewRow is a naming container, so the
            ' rendered id differs per row and FindControl works row by row.
            editButton.ID = "imgEdit"
            editButton.ImageUrl = "../img/Edit.png"
            ' The image is fixed at 12 by 12 pixels, whatever the natural size of Edit.png.
            editButton.Width = New Unit(12.0, UnitType.Pixel)
            editButton.ToolTip = "Edit"
            editButton.Height = New Unit(12.0, UnitType.Pixel)
            CType(editButton, IAttributeAccessor).SetAttribute("Style", "border: none;")
            ' "EditItem" is not one of the GridView's built-in command names such as "Edit".
            ' Clicking it does not put the row into edit mode. It only raises RowCommand, with the
            ' row's Serail value as CommandArgument.
            editButton.CommandName = "EditItem"
            ' DataBinding fires once per row while the grid binds. It does not fire on a postback
            ' where the grid is not bound again.
            AddHandler editButton.DataBinding, AddressOf __DataBinding__control28
            Return editButton
        End Function

        Public Sub __DataBinding__control28(sender As Object, e As EventArgs)
            ' The sender is the current row's button. Its BindingContainer is the GridViewRow that
            ' holds it, and GridViewRow implements IDataItemContainer.
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' DataItem is set only while the grid is binding. CommandArgument is kept in the
            ' button's view state, so it is still there on a later postback without rebinding.
            Dim dataItem As Object = container.DataItem
            ' The data item is read late-bound, so the bound rows must expose a column named
            ' exactly "Serail". A DBNull value converts to an empty string.
            target.CommandArgument = Convert.ToString(dataItem("Serail"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Each row gets its own hdnAppointID copy, named per row through the GridViewRow
            ' naming container.
            hidden.ID = "hdnAppointID"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control29
            Return hidden
        End Function

        Public Sub __DataBinding__control29(sender As Object, e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            ' The row must expose a column named exactly "Appointmentno". The value is rendered
            ' into a hidden field per row and is posted back with the form. DBNull becomes an
            ' empty string.
            target.Value = Convert.ToString(dataItem("Appointmentno"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control27(__ctrl As Control)
            ' Fills one edit-column cell: whitespace, the edit button, whitespace, the hidden
            ' appointment number, then whitespace. It runs once per row.
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            parser.AddParsedSubObject(__BuildControl__control28())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                        "))
            parser.AddParsedSubObject(__BuildControl__control29())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(__ctrl As TableItemStyle)
            ' The 24px header width keeps the edit column narrow. The item style sets only right
            ' alignment and no width.
            __ctrl.Width = New Unit(24.0, UnitType.Pixel)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(__ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As TemplateField
            Dim field As New TemplateField()
            ' CompiledBindableTemplateBuilder instantiates __BuildControl__control27 into each
            ' row's cell, both when binding and when rows are rebuilt from view state on postback.
            ' The second argument is Nothing, so the template has no two-way binding extraction.
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control27), Nothing)
            __BuildControl__control30(field.HeaderStyle)
            __BuildControl__control31(field.ItemStyle)
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As BoundField
            Dim field As New BoundField()
            ' Doc# shows the same Serail value that the edit button carries as its argument.
            field.DataField = "Serail"
            ' The header reads Doc#, and the column holds the Serail values.
            field.HeaderText = "Doc#"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As BoundField
            Dim field As New BoundField()
            ' BoundField HTML-encodes values by default, so Machine text that looks like markup is
            ' shown as plain text.
            field.DataField = "Machine"
            field.HeaderText = "Machine"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As Label
            Dim dateLabel As New Label()
            dateLabel.TemplateControl = Me
            dateLabel.ApplyStyleSheetSkin(Me)
            ' Each row gets its own lblValidTFromDate label inside the Scheduled Date template.
            dateLabel.ID = "lblValidTFromDate"
            AddHandler dateLabel.DataBinding, AddressOf __DataBinding__control36
            Return dateLabel
        End Function

        Public Sub __DataBinding__control36(sender As Object, e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            ' CDate throws InvalidCastException when ScheduledDate is DBNull or cannot be read as
            ' a date, which stops binding of the whole grid. The output puts the day first, and
            ' "/" prints as the current culture's date separator.
            target.Text = CDate(dataItem("ScheduledDate")).ToString("dd/MM/yyyy")
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control35(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            parser.AddParsedSubObject(__BuildControl__control36())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As TemplateField
            Dim field As New TemplateField()
            ' This uses the same bindable template pattern as the edit column, instantiating
            ' __BuildControl__control35 per row.
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control35), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Scheduled Date"
            ' Unit.Empty leaves the header width unset, so the column takes its width from the
            ' table layout.
            field.HeaderStyle.Width = Unit.Empty
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As BoundField
            Dim field As New BoundField()
            ' TimeSlot is shown as stored, with left-aligned item and header.
            field.DataField = "TimeSlot"
            field.HeaderText = "Time Slot"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As BoundField
            Dim field As New BoundField()
            ' Duration values are aligned left, while the header is aligned right.
            field.DataField = "Duration"
            field.HeaderText = "Duration in Minutes"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Right
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As BoundField
            Dim field As New BoundField()
            ' The ProcessedBy column sets only header alignment and takes its item alignment from
            ' the row style.
            field.DataField = "ProcessedBy"
            field.HeaderText = "Processed By"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As BoundField
            Dim field As New BoundField()
            ' ItemTypes is shown under the header "No. of Type of Items".
            field.DataField = "ItemTypes"
            field.HeaderText = "No. of Type of Items"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As BoundField
            Dim field As New BoundField()
            ' TotalItems is shown under the header "Total Items".
            field.DataField = "TotalItems"
            field.HeaderText = "Total Items"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As BoundField
            Dim field As New BoundField()
            ' BatchNo fills the Batch#. column.
            field.DataField = "BatchNo"
            field.HeaderText = "Batch#."
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As BoundField
            Dim field As New BoundField()
            ' This column has no format string, so Expiry shows in the value's default text form
            ' for the current culture, unlike the fixed day-first Scheduled Date column.
            field.DataField = "Expiry"
            ' Expiry Date is the last column, cell index 10.
            field.HeaderText = "Expiry Date"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control25(__ctrl As DataControlFieldCollection)
            ' Columns render in the order they are added. The edit button column is cell 0 and
            ' Doc# is cell 1, so any code that reads cells by index must shift if a column is
            ' inserted.
            __ctrl.Add(__BuildControl__control26())
            ' The resulting cell indexes are 0 edit, 1 Doc#, 2 Machine, 3 Scheduled Date, 4 Time
            ' Slot, 5 Duration, 6 Processed By, 7 item types, 8 total items, 9 Batch#, 10 Expiry:
            ' eleven in all.
            __ctrl.Add(__BuildControl__control32())
            __ctrl.Add(__BuildControl__control33())
            __ctrl.Add(__BuildControl__control34())
            __ctrl.Add(__BuildControl__control37())
            __ctrl.Add(__BuildControl__control38())
            __ctrl.Add(__BuildControl__control39())
            __ctrl.Add(__BuildControl__control40())
            __ctrl.Add(__BuildControl__control41())
            __ctrl.Add(__BuildControl__control42())
            __ctrl.Add(__BuildControl__control43())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlgrdList() As GridView
            ' The results grid sits in the same cell as the search fields, after the slice that
            ' starts at 29641.
            Dim grid As New GridView()
            grdList = grid
            ' The skin is applied before the properties below, so values set here win over the
            ' skin.
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdList"
            ' With BorderStyle None and GridLines None, the grid draws no borders of its own.
            ' Lines and colours come from CommonTable and the row classes.
            grid.BorderStyle = BorderStyle.None
            grid.CellSpacing = 0
            ' CellPadding 4 and CellSpacing 0 are written as attributes on the rendered table.
            grid.CellPadding = 4
            ' Paging is on, so if the grid is bound in code rather than through a data source
            ' control, a PageIndexChanging handler must exist. Without one the GridView throws
            ' when a pager link is clicked.
            grid.AllowPaging = True
            ' With AutoGenerateColumns False, only the eleven declared columns render. Any other
            ' column in the bound data is ignored.
            grid.AutoGenerateColumns = False
            grid.CssClass = "CommonTable"
            ' With 19 rows per page, 45 rows give pages of 19, 19 and 7, and the pager shows page
            ' numbers plus First and Last links.
            grid.PageSize = 19
            grid.GridLines = GridLines.None
            ' The grid takes the full width of its cell.
            grid.Width = New Unit(100.0, UnitType.Percentage)
            ' The styles are filled in on the grid's own style objects, which already exist,
            ' rather than by assigning new ones.
            __BuildControl__control21(grid.RowStyle)
            __BuildControl__control22(grid.HeaderStyle)
            __BuildControl__control23(grid.PagerSettings)
            __BuildControl__control24(grid.PagerStyle)
            __BuildControl__control25(grid.Columns)
            Return grid
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlTableCell
            ' The search cell has no ID. It holds the search inputs, which the literals lay out in
            ' a nested row of cells, and after them the results grid.
            Dim cell As New HtmlTableCell("td")
            Dim parser As IParserAccessor = cell
            ' 29263 + 378 = 29641, the next slice start. Then 29641 + 542 = 30183, and 30183 + 272
            ' = 30455, where the Repeater header slice begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29263, 378, True))
            parser.AddParsedSubObject(__BuildControltxtStrlznMchnSearch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            parser.AddParsedSubObject(__BuildControltxtStrlznMchnActiveListSearch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            parser.AddParsedSubObject(__BuildControltxtStrlznMchnHideListSearch())
            ' Literals like this one close one search cell and open the next at width 12%. Seven
            ' cells get that width, 84% in all: date, time slot, duration, processed by, Doc#,
            ' filter list and buttons.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                              </td>" & vbCrLf & "                                              <td style=""width:12%;"">" & vbCrLf & "                                                  "))
            parser.AddParsedSubObject(__BuildControltxtDateSearch())
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                                             <td style=""width:12%;"">" & vbCrLf & "                                                  "))
            parser.AddParsedSubObject(__BuildControltxtTimeSlotSearch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            parser.AddParsedSubObject(__BuildControlhidTxtDurationSearch())
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                                               <td style=""width:12%;"">" & vbCrLf & "                                                     "))
            parser.AddParsedSubObject(__BuildControltxtDurationSearch())
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                                              <td style=""width:12%;"">" & vbCrLf & "                                                  "))
            parser.AddParsedSubObject(__BuildControltxtProcessedBySearch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            parser.AddParsedSubObject(__BuildControltxtProcessedByActiveListSearch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            parser.AddParsedSubObject(__BuildControltxtProcessedByHideListSearch())
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                                             <td style=""width:12%;"">" & vbCrLf & "                                                  "))
            parser.AddParsedSubObject(__BuildControltxtDocNoSearch())
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                                               <td style=""width:12%;"">" & vbCrLf & "                                                  "))
            parser.AddParsedSubObject(__BuildControlDRPserachDataViewStatus())
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                                              <td style=""width:12%;"">" & vbCrLf & "                                                  "))
            parser.AddParsedSubObject(__BuildControlbtnSearch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            parser.AddParsedSubObject(__BuildControlbtnClose())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            ' TxtInit follows the buttons in the last search cell.
            parser.AddParsedSubObject(__BuildControlTxtInit())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29641, 542, True))
            ' The grid is placed after the slice at 29641, and the slice at 30183 follows it.
            parser.AddParsedSubObject(__BuildControlgrdList())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(30183, 272, True))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(__ctrl As HtmlTableCellCollection)
            ' The search row has a single cell that holds the whole search layout and the grid.
            __ctrl.Add(__BuildControl__control16())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSearchROW() As HtmlTableRow
            Dim row As New HtmlTableRow()
            ' SearchROW is the third row of the shared table. Setting its Visible to False removes
            ' both the search fields and the results grid, since they share its single cell.
            SearchROW = row
            row.TemplateControl = Me
            row.ID = "SearchROW"
            __BuildControl__control15(row.Cells)
            Return row
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnMode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' hdnMode sits inside updPanel1, ahead of the Repeater.
            hdnMode = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnMode"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control45(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' 30455 + 1355 = 31810, which is the start of the slice used next in form1.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(30455, 1355, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As DataBoundLiteralControl
            ' A DataBoundLiteralControl built with (2, 1) holds two static strings and one bound
            ' slot. It renders static 0, then the bound value, then static 1. Here that is the
            ' opening row and cell, the SLno value, then whitespace.
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            ' Static string 0 opens the row and its left-aligned first cell. Static string 1 is
            ' the whitespace after the bound value.
            literal.SetStaticString(0, vbCrLf & "                                                <tr >" & vbCrLf & "                                                   <td  style=""text-align:left;"">" & vbCrLf & "                                                        ")
            literal.SetStaticString(1, vbCrLf & "                                                        ")
            ' DataBinding fires for each Repeater item as it is bound, and it fills the literal's
            ' one bound slot.
            AddHandler literal.DataBinding, AddressOf __DataBind__control47
            Return literal
        End Function

        Public Sub __DataBind__control47(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' The BindingContainer is cast to RepeaterItem, so this template works only inside a
            ' Repeater. In any other container the cast throws InvalidCastException.
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = container.DataItem
            ' The bound row must expose a column named exactly "SLno". DBNull becomes an empty
            ' string.
            target.SetDataBoundString(0, Convert.ToString(dataItem("SLno"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Every item repeats the ID hidSLno. Each Repeater item is a naming container, so
            ' every rendered copy gets its own name and is found per item with FindControl.
            hidden.ID = "hidSLno"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control48
            Return hidden
        End Function

        Public Sub __DataBinding__control48(sender As Object, e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = container.DataItem
            ' The hidden copy of SLno is posted back with the form, unlike the literal text shown
            ' beside it.
            target.Value = Convert.ToString(dataItem("SLno"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            ' Each later literal first closes the previous cell and then opens the next. The four
            ' cells chain together without separate closing literals.
            literal.SetStaticString(0, vbCrLf & "                                                    </td>" & vbCrLf & "                                                   <td  style=""text-align:left;"">" & vbCrLf & "                                                        ")
            literal.SetStaticString(1, vbCrLf & "                                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control49
            Return literal
        End Function

        Public Sub __DataBind__control49(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = container.DataItem
            ' ItemName fills the second cell, and hidItemName receives the same value right after
            ' it.
            target.SetDataBoundString(0, Convert.ToString(dataItem("ItemName"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control50() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Each item has its own hidItemName, named per item through the RepeaterItem naming
            ' container.
            hidden.ID = "hidItemName"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control50
            Return hidden
        End Function

        Public Sub __DataBinding__control50(sender As Object, e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = container.DataItem
            target.Value = Convert.ToString(dataItem("ItemName"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            ' hidItemCode follows hidItemName in the same cell, after a whitespace literal.
            hidden.ID = "hidItemCode"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control51
            Return hidden
        End Function

        Public Sub __DataBinding__control51(sender As Object, e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = container.DataItem
            ' ItemCode is kept only in this hidden field and has no visible cell.
            target.Value = Convert.ToString(dataItem("ItemCode"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                                    </td>" & vbCrLf & "                                                     <td  style=""text-align:left;"">" & vbCrLf & "                                                        ")
            literal.SetStaticString(1, vbCrLf & "                                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control52
            Return literal
        End Function

        Public Sub __DataBind__control52(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = container.DataItem
            ' Batch fills the third cell, and hidBatch takes the same value next.
            target.SetDataBoundString(0, Convert.ToString(dataItem("Batch"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidBatch"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control53
            Return hidden
        End Function

        Public Sub __DataBinding__control53(sender As Object, e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = container.DataItem
            target.Value = Convert.ToString(dataItem("Batch"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            ' The quantity cell is right-aligned, unlike the other item cells.
            literal.SetStaticString(0, vbCrLf & "                                                    </td>" & vbCrLf & "                                                      <td  style=""text-align:right;"">" & vbCrLf & "                                                        ")
            literal.SetStaticString(1, vbCrLf & "                                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control54
            Return literal
        End Function

        Public Sub __DataBind__control54(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = container.DataItem
            ' Qty fills the fourth, right-aligned cell, and hidQty takes the same value.
            target.SetDataBoundString(0, Convert.ToString(dataItem("Qty"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control55() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidQty"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control55
            Return hidden
        End Function

        Public Sub __DataBinding__control55(sender As Object, e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = container.DataItem
            target.Value = Convert.ToString(dataItem("Qty"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control46(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' Each item builds four cells: SLno with hidSLno, ItemName with hidItemName and
            ' hidItemCode, Batch with hidBatch, and Qty with hidQty. Each hidden copy follows its
            ' visible value in the same cell.
            parser.AddParsedSubObject(__BuildControl__control47())
            parser.AddParsedSubObject(__BuildControl__control48())
            parser.AddParsedSubObject(__BuildControl__control49())
            parser.AddParsedSubObject(__BuildControl__control50())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            parser.AddParsedSubObject(__BuildControl__control51())
            parser.AddParsedSubObject(__BuildControl__control52())
            parser.AddParsedSubObject(__BuildControl__control53())
            parser.AddParsedSubObject(__BuildControl__control54())
            parser.AddParsedSubObject(__BuildControl__control55())
            ' Closes the last cell and the row that the item template's first literal opened.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                </tr>" & vbCrLf & "                                            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control56(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' Closes the table that the header slice opens. The header and footer must stay
            ' paired, or the markup after the list ends up inside an open table.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </table>" & vbCrLf & "                                            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptItemSelection() As Repeater
            Dim rpt As New Repeater()
            ' A Repeater renders no element of its own, only its templates' output. The header and
            ' footer templates therefore carry the table tags.
            rptItemSelection = rpt
            rpt.TemplateControl = Me
            ' The header, item and footer templates together make one HTML table: the header opens
            ' it, each item adds a row, and the footer closes it.
            rpt.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control45))
            rpt.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control46))
            rpt.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control56))
            ' Server code binds the item list through the rptItemSelection field. After binding to
            ' an empty source, the header and footer still render, so an empty table is written.
            rpt.ID = "rptItemSelection"
            Return rpt
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control44(__ctrl As Control)
            ' Builds updPanel1's content: the scrolling divItemSelection wrapper, then hdnMode,
            ' then the Repeater.
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <div id=""divItemSelection"" style=""height: 250px; overflow-y: auto; width:100%;" & vbCrLf & "                                        margin-top: 1%;"">" & vbCrLf & "                                        "))
            ' This field sits inside updPanel1, so it is re-rendered whenever that panel
            ' refreshes. A value set on the server reaches the browser together with the item
            ' list.
            parser.AddParsedSubObject(__BuildControlhdnMode())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            ' The Repeater sits inside divItemSelection, so its table scrolls within that 250px
            ' box.
            parser.AddParsedSubObject(__BuildControlrptItemSelection())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & "                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdPanel1() As UpdatePanel
            ' updPanel1 is nested inside UpdatePanel1. It can be refreshed alone through its
            ' Update method while the outer panel stays as it is, unless the outer panel refreshes
            ' too.
            Dim panel As New UpdatePanel()
            updPanel1 = panel
            ' The content template is instantiated into the panel during init, so the controls
            ' inside it exist before Load.
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control44))
            panel.ID = "updPanel1"
            ' Conditional mode redraws only when a control inside the panel posts back, when
            ' Update() is called, or when its parent UpdatePanel1 redraws.
            panel.UpdateMode = UpdatePanelUpdateMode.Conditional
            Return panel
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivRepeater() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            ' divRepeater holds only the whitespace and updPanel1. The item list is its only
            ' content.
            divRepeater = div
            div.TemplateControl = Me
            div.ID = "divRepeater"
            ' The list area scrolls on its own, and divItemSelection within it is capped at 250px
            ' with its own scroll bar.
            CType(div, IAttributeAccessor).SetAttribute("style", "height: 98%;top:1px; width: 100%; overflow-y: auto;box-sizing:border-box;border-top:1px solid #dddddd")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(__BuildControlupdPanel1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmdSave() As Button
            Dim btn As New Button()
            ' Save keeps the default UseSubmitBehavior and renders as a submit input. The other
            ' four footer buttons turn that behaviour off.
            cmdSave = btn
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "cmdSave"
            CType(btn, IAttributeAccessor).SetAttribute("Style", "width: 100px;height:30px; cursor: pointer;")
            ' Access key S is unique on the page. The button label shows the key combination.
            btn.AccessKey = "S"
            btn.Text = "Save[Alt+S]"
            ' Positive tab indexes are visited in ascending order before elements without one.
            ' That gives entry fields 1 to 5, footer buttons 9 to 12, then search fields and
            ' buttons 13 to 21, whatever their place on the page.
            btn.TabIndex = 9
            btn.CssClass = "NewButton"
            Return btn
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmdCancel() As Button
            Dim btn As New Button()
            ' Cancel has no access key and posts back through script, since UseSubmitBehavior is
            ' off.
            cmdCancel = btn
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "cmdCancel"
            CType(btn, IAttributeAccessor).SetAttribute("Style", "width: 100px; cursor: pointer;")
            btn.TabIndex = 10
            btn.Text = "Cancel"
            btn.CssClass = "NewButton"
            ' With UseSubmitBehavior off, the button renders as a plain button that posts back
            ' through script. It never acts as the form's submit button for the Enter key, and it
            ' needs script enabled to work.
            btn.UseSubmitBehavior = False
            Return btn
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmdLabelPrinting() As Button
            Dim btn As New Button()
            ' Label Printing shares tab index 11 with cmdSearch and, like Cancel, posts back
            ' through script.
            cmdLabelPrinting = btn
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "cmdLabelPrinting"
            CType(btn, IAttributeAccessor).SetAttribute("Style", "width: 100px; cursor: pointer;")
            btn.TabIndex = 11
            btn.Text = "Label Printing"
            btn.CssClass = "NewButton"
            btn.UseSubmitBehavior = False
            Return btn
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmdSearch() As Button
            Dim btn As New Button()
            ' cmdSearch and btnSearch share access key R and the label Search[Alt+R]. They are
            ' separate buttons, each with its own Click event.
            cmdSearch = btn
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "cmdSearch"
            btn.AccessKey = "R"
            CType(btn, IAttributeAccessor).SetAttribute("Style", "width: 100px;height:30px; cursor: pointer;")
            ' This button shares tab index 11 with Label Printing, so the one that comes first in
            ' the markup is visited first.
            btn.TabIndex = 11
            btn.Text = "Search[Alt+R]"
            btn.CssClass = "NewButton"
            btn.UseSubmitBehavior = False
            Return btn
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmdClose() As Button
            Dim btn As New Button()
            cmdClose = btn
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "cmdClose"
            CType(btn, IAttributeAccessor).SetAttribute("Style", "width: 100px;height:30px; cursor: pointer;")
            ' Access key O belongs only to this Close button. btnClose in the search row has no
            ' access key.
            btn.AccessKey = "O"
            btn.Text = "Close[Alt+O]"
            btn.TabIndex = 12
            btn.CssClass = "NewButton"
            btn.UseSubmitBehavior = False
            Return btn
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnAppointmentNo() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' hdnAppointmentNo sits in the footer after the buttons. It is re-rendered whenever
            ' UpdatePanel1 refreshes.
            hdnAppointmentNo = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnAppointmentNo"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivFooterTools() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            divFooterTools = div
            div.TemplateControl = Me
            ' The footer div is a server control, so it can be hidden through divFooterTools.
            div.ID = "divFooterTools"
            Dim attrs As IAttributeAccessor = div
            attrs.SetAttribute("class", "LGBorder LGShadow")
            ' The footer is fixed to the bottom of the window. DivLeftSelection has a fixed 540px
            ' height, so the form scrolls inside it rather than behind the footer.
            attrs.SetAttribute("style", "position: fixed;bottom: -4px;left: 0px;background-color: #f1f1f1;width: 100%;padding: 13px;")
            Dim parser As IParserAccessor = div
            ' The button table floats right with an 18px right margin, and its single cell aligns
            ' the buttons to the right.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <table width=""100%"" border=""0"" cellspacing=""0"" cellpadding=""0"" style=""float:right;margin-right:18px;"" >" & vbCrLf & "                        <tr>" & vbCrLf & "                             <td style=""text-align:right"">" & vbCrLf & "                                "))
            parser.AddParsedSubObject(__BuildControlcmdSave())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                              "))
            parser.AddParsedSubObject(__BuildControlcmdCancel())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                "))
            parser.AddParsedSubObject(__BuildControlcmdLabelPrinting())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                "))
            parser.AddParsedSubObject(__BuildControlcmdSearch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                               "))
            parser.AddParsedSubObject(__BuildControlcmdClose())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            ' The hidden appointment number comes after the last footer button and before the
            ' literal that closes the footer table.
            parser.AddParsedSubObject(__BuildControlhdnAppointmentNo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    </table>" & vbCrLf & "                "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnGracePeriod() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' hdnGracePeriod is the last control in UpdatePanel1's content, after the footer.
            hdnGracePeriod = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnGracePeriod"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' DivLeftSelection and its inner div open here and are closed by the literal that
            ' follows divRepeater.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "               <div id=""DivLeftSelection"" class=""LGBorder"" style=""padding: 1px;overflow: auto;left: 0px;height: 540px;width: 99.7%;"">" & vbCrLf & "                    <div style=""width: 100%;"">" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "                           "))
            ' The first entry block is the first child inside DivLeftSelection and its inner div.
            parser.AddParsedSubObject(__BuildControlDataEntryRow_1())
            ' The table opened here holds DataEntryRow_3, DataEntryRow_2 and SearchROW and is
            ' closed in the literal after SearchROW.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "                          <div style=""box-sizing:border-box;width:100%;padding:2px;margin-top:1px;"" class=""LGBorder"">" & vbCrLf & "                           <table width=""100%"" border=""0"" cellspacing=""0"" cellpadding=""5"">" & vbCrLf & "                             "))
            parser.AddParsedSubObject(__BuildControlDataEntryRow_3())
            ' This literal is whitespace only, between DataEntryRow_3 and DataEntryRow_2.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "                            "))
            parser.AddParsedSubObject(__BuildControlDataEntryRow_2())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            ' SearchROW is the last row of the shared table, and the closing table and div literal
            ' follows it.
            parser.AddParsedSubObject(__BuildControlSearchROW())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </table>" & vbCrLf & "                              </div>" & vbCrLf & vbCrLf & "                         "))
            ' divRepeater follows the shared table inside DivLeftSelection, so the item list
            ' scrolls with the form.
            parser.AddParsedSubObject(__BuildControldivRepeater())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "   "))
            ' The footer is inside UpdatePanel1 but outside DivLeftSelection. Because it is
            ' position fixed, it stays at the window bottom in any case.
            parser.AddParsedSubObject(__BuildControldivFooterTools())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            ' The grace period field lies inside UpdatePanel1, outside the footer tools, and is
            ' re-rendered with the main panel.
            parser.AddParsedSubObject(__BuildControlhdnGracePeriod())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            ' ChildrenAsTriggers defaults to True. Postbacks from controls inside this panel, such
            ' as the footer and search buttons, therefore run as asynchronous postbacks.
            UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10))
            ' The default UpdateMode is Always, so every asynchronous postback redraws this panel.
            ' It holds almost the whole form, including the nested list panel.
            panel.ID = "UpdatePanel1"
            Return panel
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            ' HtmlForm renders the server form that posts back to this page. It also writes the
            ' hidden view state and event fields.
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim parser As IParserAccessor = form
            ' The leading whitespace keeps the form's first child on its own line.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            ' The ScriptManager must come before the UpdatePanels in the form. The panels look it
            ' up during init and throw when no ScriptManager has been registered yet.
            parser.AddParsedSubObject(__BuildControlScriptManager1())
            ' This slice renders before the UpdatePanel content but sits last in the resource, at
            ' 31810 to 32410, after the template slices ending at 30455 + 1355. Its place in the
            ' resource does not follow render order.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31810, 601, True))
            parser.AddParsedSubObject(__BuildControlUpdatePanel1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
            Return form
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(__ctrl As cssd_cssdprocessend_aspx)
            ' Culture is set up before any control exists. A culture chosen there is already
            ' current when the CultureInfo.CurrentCulture conversions in the binding handlers run.
            InitializeCulture()
            Dim parser As IParserAccessor = __ctrl
            ' The XHTML Transitional doctype puts the browser in standards mode, which the
            ' fixed-position footer and the box-sizing styles depend on.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            ' The head is added before the body literal, so it renders between the html tag and
            ' body.
            parser.AddParsedSubObject(__BuildControl__control2())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            ' The form is the only child between the body tags.
            parser.AddParsedSubObject(__BuildControlform1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' The string resource pointer must be set before the tree is built. Every
        ''' CreateResourceBasedLiteralControl call during the build reads its slice through that
        ''' pointer, and WriteUTF8ResourceString reads through it at render time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            ' The dependencies are registered after the tree is built, on every request, from the
            ' shared list read in the constructor.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation for Form, QueryString and Cookies. From here on, reading
            ' a value that contains potentially dangerous content, such as a "<" followed by a
            ' letter, throws HttpRequestValidationException. This includes the Request() reads in
            ' the head script.
            Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' The fixed value identifies this page type. The framework uses it when checking view
            ' state, so state posted from a page with a different value is not accepted.
            Return -1111510632
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As HttpContext)
            ' Request handling is passed to the base page unchanged, and this override adds no
            ' behaviour of its own.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
