Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class radiology_radiologyresultprinting_aspx
        Inherits Global.Radiology_ResultPrinting

        ''' <summary>
        ''' These Shared fields are filled once by the first instance in the application domain and
        ''' reused by every later request. They hold the string resource and the wrapped file
        ''' dependency list.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' This is the string resource that __RenderContent1 and the resource-based literals slice
        ''' by offset and length.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' This is the wrapped form of the eight paths listed in New, and FrameworkInitialize
        ''' attaches it to every instance.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Every instance sets the app-relative path, but only instances built while __initialized
        ''' is still False read the resource and build the dependency list.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            ' The path is set on every instance, not only the first, because it is an instance
            ' property. The framework resolves "~" paths and this page's relative paths, such as
            ' the master page file, against it.
            Me.AppRelativeVirtualPath = "~/Radiology/RadiologyResultPrinting.aspx"
            ' Only an instance built while the flag is still False takes this branch. Later
            ' instances skip to the end of the constructor and rely on the Shared fields already
            ' being filled.
            If Not __initialized Then
                ' ReadStringResource returns the page's embedded string resource as an Object. It
                ' is kept in the Shared field and handed to SetStringResourcePointer for each
                ' instance in FrameworkInitialize, so every later instance reads the same data.
                __stringResource = Me.ReadStringResource()
                ' New String(7) creates eight slots, indexes 0 through 7, one for each path below.
                ' Adding a dependency means raising the bound as well.
                Dim dependencies As String() = New String(7) {}
                ' Index 0 is the page's own markup file, the same path assigned to
                ' AppRelativeVirtualPath above.
                dependencies(0) = "~/Radiology/RadiologyResultPrinting.aspx"
                ' The master page and its code file are listed because MasterPageFile in
                ' __BuildControlTree names this master, so the page output depends on both files.
                dependencies(1) = "~/Radiology/RadiologyMaster.master"
                dependencies(2) = "~/Radiology/RadiologyMaster.master.vb"
                ' The two user controls are listed because the markup registers them, although
                ' this tree builds no instance of either.
                dependencies(3) = "~/UIComponents/Alerts.ascx"
                ' Each user control appears twice, once for its markup and once for its code file,
                ' in the same pairing as the master page entries above it.
                dependencies(4) = "~/UIComponents/Alerts.ascx.vb"
                dependencies(5) = "~/UIComponents/ToolBar.ascx"
                dependencies(6) = "~/UIComponents/ToolBar.ascx.vb"
                ' The page's code file is listed separately from its markup at index 0, so the
                ' list tracks both files of the page itself.
                dependencies(7) = "~/Radiology/RadiologyResultPrinting.aspx.vb"
                ' GetWrappedFileDependencies wraps the eight paths into the form that
                ' AddWrappedFileDependencies takes. The result is stored once and reused by every
                ' later instance in FrameworkInitialize.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' The flag is set last, so a failure while reading the resource leaves it False
                ' and the next instance tries again.
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' Returning False means handlers are not bound by name, matching AutoEventWireup="false".
        ''' The base class must attach its own handlers.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The "head" content template calls this method with the Content control for that region
        ''' as the container. It adds no children, only the render delegate, so the head output
        ''' comes entirely from __RenderContent1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal container As Control)
            ' The head region is rendered by __RenderContent1 instead of through child controls,
            ' so nothing written there exists as a control at run time.
            container.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderContent1))
        End Sub

        ''' <summary>
        ''' Resource slices alternate with three writes of btnshow's client ID and one of the
        ''' session's UserName. The slices are contiguous: 0+5569 = 5569, 5569+12601 = 18170,
        ''' 18170+628 = 18798, 18798+9122 = 27920, and 27920+22808 = 50728. 50728 is where the
        ''' header template's first slice begins.
        ''' </summary>
        Private Sub __RenderContent1(ByVal writer As HtmlTextWriter, ByVal parameterContainer As Control)
            ' The first slice starts at offset 0 and runs 5569 bytes, up to the first place where
            ' btnshow's id is needed. The final True marks the slice as ASCII-only text, as in
            ' every call here.
            Me.WriteUTF8ResourceString(writer, 0, 5569, True)
            ' ClientID includes the naming containers around btnshow, such as the content
            ' placeholder, so the head content receives the rendered id rather than the bare
            ' "btnshow".
            writer.Write(btnshow.ClientID)
            ' The second slice covers offset 5569 for 12601 bytes and ends at 18170, where the
            ' second client id goes.
            Me.WriteUTF8ResourceString(writer, 5569, 12601, True)
            ' The same ClientID is written again. All three occurrences come from one control, so
            ' moving btnshow into another naming container changes all three values together.
            writer.Write(btnshow.ClientID)
            ' The third slice, offset 18170 for 628 bytes, is the shortest of the five and ends at
            ' 18798.
            Me.WriteUTF8ResourceString(writer, 18170, 628, True)
            ' This is the third and last btnshow id. The next dynamic value written is the session
            ' user name.
            writer.Write(btnshow.ClientID)
            ' The fourth slice, offset 18798 for 9122 bytes, ends at 27920, where the user name is
            ' inserted.
            Me.WriteUTF8ResourceString(writer, 18798, 9122, True)
            ' A session without a UserName entry yields Nothing, which TextWriter.Write renders as
            ' no text.
            writer.Write(Session("UserName"))
            ' The last slice of the head region runs from offset 27920 for 22808 bytes and ends at
            ' 50728. Nothing else follows in this method, so the head output ends with static
            ' text.
            Me.WriteUTF8ResourceString(writer, 27920, 22808, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidScrollHeight() As HtmlInputHidden
            ' HtmlInputHidden renders an input of type hidden. Its Value is posted with the form,
            ' so client script and server code can exchange a value through it on every postback,
            ' partial postbacks included.
            Dim ctl As New HtmlInputHidden()
            ' The page field is assigned before any property is set, so the base class sees the
            ' same object that ends up in the control tree.
            hidScrollHeight = ctl
            ' TemplateControl = Me ties the control to this page, so path resolution for it uses
            ' this page's template directory.
            ctl.TemplateControl = Me
            ' The type attribute is written into the control's attribute collection, the same way
            ' the markup declared it.
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' The ID is the server-side name, and with Static mode below it is also the exact id
            ' that client script sees.
            ctl.ID = "hidScrollHeight"
            ' Static keeps the client id exactly "hidScrollHeight" despite the content placeholder
            ' around it. Controls without this get ids prefixed by their naming containers.
            ctl.ClientIDMode = ClientIDMode.Static
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtFdate() As HtmlInputText
            Dim ctl As New HtmlInputText()
            ' txtFdate is the page field for the From box. The To box below is built the same way
            ' and has its own field.
            txtFdate = ctl
            CType(ctl, IAttributeAccessor).SetAttribute("type", "text")
            ' The ID txtFdate differs in letter case from the Name txtFDate set below. The
            ' rendered id carries a naming-container prefix, because this box sets no
            ' ClientIDMode.
            ctl.ID = "txtFdate"
            ' Both date boxes carry the class datepick, so any style or script aimed at that class
            ' treats From and To alike.
            CType(ctl, IAttributeAccessor).SetAttribute("class", "datepick")
            ' HtmlInputText's Name returns UniqueID, so this assignment does not change the posted
            ' field name.
            ctl.Name = "txtFDate"
            ' Both date boxes use a fixed 70px width, and the left margin separates each box from
            ' its label span.
            CType(ctl, IAttributeAccessor).SetAttribute("style", "width: 70px; margin-left: 5px;")
            ' Tabindex 1 and 2 put From and To first in keyboard order.
            CType(ctl, IAttributeAccessor).SetAttribute("tabindex", "1")
            ' autocomplete off stops the browser from offering earlier entries for this field, in
            ' both date boxes.
            CType(ctl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtTdate() As HtmlInputText
            Dim ctl As New HtmlInputText()
            ' txtTdate gets the same class, width, margin and autocomplete setting as the From
            ' box, and differs only in ID, Name and tabindex.
            txtTdate = ctl
            CType(ctl, IAttributeAccessor).SetAttribute("type", "text")
            ctl.ID = "txtTdate"
            CType(ctl, IAttributeAccessor).SetAttribute("class", "datepick")
            ' As with the From box, assigning Name here leaves the posted field name unchanged.
            ctl.Name = "txtTDate"
            CType(ctl, IAttributeAccessor).SetAttribute("style", "width: 70px; margin-left: 5px;")
            ' Tabindex 2 puts this box right after the From box when the user tabs through the
            ' page.
            CType(ctl, IAttributeAccessor).SetAttribute("tabindex", "2")
            CType(ctl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As ListItem
            Dim ctl As New ListItem()
            ' "B", Bill Date Wise, is preselected, and the other option posts "E". The value is
            ' posted, not the text.
            ctl.Value = "B"
            ' Only this item is marked Selected, so a first request shows B. On a postback, the
            ' posted value of the select decides which item is selected.
            ctl.Selected = True
            ctl.Text = "Bill Date Wise"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As ListItem
            ' No Selected flag is set here. E becomes the choice only when the user picks it or
            ' posted data selects it.
            Dim ctl As New ListItem()
            ctl.Value = "E"
            ctl.Text = "Entry Date Wise"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlDate() As HtmlSelect
            Dim ctl As New HtmlSelect()
            ddlDate = ctl
            ctl.ID = "ddlDate"
            ' Items are added through IParserAccessor in call order, so B becomes the first option
            ' and E the second. Swapping these two calls would swap them in the list.
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(Me.__BuildControl__control3())
            parser.AddParsedSubObject(Me.__BuildControl__control4())
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnshow() As HtmlInputButton
            Dim ctl As New HtmlInputButton()
            ' btnshow is the page field that __RenderContent1 reads three times for its ClientID.
            ' The field must be set by the time the head renders.
            btnshow = ctl
            ' A type "button" input does not submit the form on its own.
            CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
            ' Renaming this ID changes the client id written into the head content, so markup or
            ' script that expects the current id would no longer match.
            ctl.ID = "btnshow"
            CType(ctl, IAttributeAccessor).SetAttribute("style", "padding-top: 1px;")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ' Value becomes the caption "Show" on the rendered button.
            ctl.Value = "Show"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivResultEntry() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("div")
            ' DivResultEntry holds the whole date strip. Its children are added below in the order
            ' the browser displays them.
            DivResultEntry = ctl
            ctl.TemplateControl = Me
            ctl.ID = "DivResultEntry"
            ' Absolute positioning places the date strip 65px from the top, independent of the
            ' flow below it.
            CType(ctl, IAttributeAccessor).SetAttribute("style", "position: absolute; top: 65px; left: 22%; width: 50%;")
            ' The children are added in markup order: a label span, the From box, a label span,
            ' the To box, the date-basis list and the Show button, with whitespace literals
            ' between them.
            Dim parser As IParserAccessor = ctl
            ' The From and To label spans are literal text with an empty id attribute. They are
            ' not server controls and cannot be reached from server code.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <span id="""" class=""UserName"" style=""cursor: default; margin-left: 10px; font-size: 12px;" & vbCrLf & "                    padding-right: 30px; font-weight: bold; color: Black"">From</span>" & vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControltxtFdate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <span id="""" class=""UserName"" style=""cursor: default; margin-left: 10px; font-size: 12px;" & vbCrLf & "                    padding-right: 30px; font-weight: bold; color: Black;"">To</span>" & vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControltxtTdate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControlddlDate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControlbtnshow())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTypeAllButton() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            ' TypeAllButton, TypeIPButton and TypeOPButton are plain spans with server IDs. Their
            ' rendered ids carry the naming-container prefix, because none of them sets
            ' ClientIDMode.
            TypeAllButton = ctl
            ctl.TemplateControl = Me
            ' The type group uses the classes IOButtonLeft, DPButtonMiddle and OIButtonRight in
            ' that order. The priority, print and verification groups repeat the same left, middle
            ' and right pattern.
            ctl.ID = "TypeAllButton"
            CType(ctl, IAttributeAccessor).SetAttribute("title", "All")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "IOButtonLeft")
            Dim parser As IParserAccessor = ctl
            ' The visible text is a literal child. Setting InnerText or InnerHtml on the span from
            ' server code replaces it.
            parser.AddParsedSubObject(New LiteralControl("All"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTypeIPButton() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            TypeIPButton = ctl
            ctl.TemplateControl = Me
            ctl.ID = "TypeIPButton"
            ' In each group, only the middle and right spans set an explicit width: 40px here,
            ' 60px for Normal, Pending and Verified, and 80px for the right-hand spans of the
            ' other three groups.
            CType(ctl, IAttributeAccessor).SetAttribute("style", "width: 40px;")
            CType(ctl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "DPButtonMiddle")
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl("IP"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTypeOPButton() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            TypeOPButton = ctl
            ctl.TemplateControl = Me
            ctl.ID = "TypeOPButton"
            CType(ctl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "OIButtonRight")
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl("OP"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPrioAllButton() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            ' PrioAllButton has the same title, class and text as TypeAllButton, so the two are
            ' told apart only by ID.
            PrioAllButton = ctl
            ctl.TemplateControl = Me
            ctl.ID = "PrioAllButton"
            CType(ctl, IAttributeAccessor).SetAttribute("title", "All")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "IOButtonLeft")
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl("All"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPrioNormalButton() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            PrioNormalButton = ctl
            ctl.TemplateControl = Me
            ctl.ID = "PrioNormalButton"
            ' The middle span of the priority group is 60px wide, wider than the 40px IP span of
            ' the type group.
            CType(ctl, IAttributeAccessor).SetAttribute("style", "width: 60px;")
            CType(ctl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "DPButtonMiddle")
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl("Normal"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPrioEmergButton() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            PrioEmergButton = ctl
            ctl.TemplateControl = Me
            ' Here the style attribute is set before the ID, unlike the middle spans. The id is
            ' rendered apart from the attribute collection, so the output is the same.
            CType(ctl, IAttributeAccessor).SetAttribute("style", "width: 80px;")
            ctl.ID = "PrioEmergButton"
            CType(ctl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "OIButtonRight")
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl("Emergency"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPrintAllButton() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            ' PrintAllButton is the left-hand span of the print group and carries the same All
            ' text, title and class as the other All spans.
            PrintAllButton = ctl
            ctl.TemplateControl = Me
            ctl.ID = "PrintAllButton"
            CType(ctl, IAttributeAccessor).SetAttribute("title", "All")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "IOButtonLeft")
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl("All"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPrintPendingButton() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            ' Pending takes the middle position with the 60px width used by the other middle
            ' spans.
            PrintPendingButton = ctl
            ctl.TemplateControl = Me
            ctl.ID = "PrintPendingButton"
            CType(ctl, IAttributeAccessor).SetAttribute("style", "width: 60px;")
            CType(ctl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "DPButtonMiddle")
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl("Pending"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPrintPrintedButton() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            ' Printed takes the right-hand class and an 80px width, matching Emergency in the
            ' priority group.
            PrintPrintedButton = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("style", "width: 80px;")
            ctl.ID = "PrintPrintedButton"
            CType(ctl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "OIButtonRight")
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl("Printed"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVerifAllButton() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            ' VerifAllButton opens the verification group, the last of the four filter groups in
            ' the panel.
            VerifAllButton = ctl
            ctl.TemplateControl = Me
            ctl.ID = "VerifAllButton"
            CType(ctl, IAttributeAccessor).SetAttribute("title", "All")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "IOButtonLeft")
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl("All"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVerifVerifiedButton() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            ' Verified is the middle span of its group and has the 60px width.
            VerifVerifiedButton = ctl
            ctl.TemplateControl = Me
            ctl.ID = "VerifVerifiedButton"
            CType(ctl, IAttributeAccessor).SetAttribute("style", "width: 60px;")
            CType(ctl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "DPButtonMiddle")
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl("Verified"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVerifiedPartialButton() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            ' The ID VerifiedPartialButton does not share the Verif prefix of its two neighbours,
            ' so code must use this exact field and ID.
            VerifiedPartialButton = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("style", "width: 80px;")
            ctl.ID = "VerifiedPartialButton"
            CType(ctl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "OIButtonRight")
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl("Partial"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivNurseStationSel() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("div")
            ' divNurseStationSel is the page field for this initially hidden panel.
            divNurseStationSel = ctl
            ctl.TemplateControl = Me
            ctl.ID = "divNurseStationSel"
            ' The class value holds two class names separated by two spaces, which the browser
            ' reads as two classes.
            CType(ctl, IAttributeAccessor).SetAttribute("class", "LGShadow  divNurseStationSel")
            ' display:none keeps the div rendered but invisible, so script can show it later.
            ' Visible=False would leave it out of the markup.
            CType(ctl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim parser As IParserAccessor = ctl
            ' The div starts with only whitespace inside it, so any content must be added later by
            ' server code or script.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidType() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ' hidType, hidPriority, hidPrint and hidverification are built one after another and
            ' start with no value. As hidden inputs, their values are posted with every postback,
            ' including the partial postbacks of printupdate.
            hidType = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hidType"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPriority() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ' This field follows the same pattern as hidType: page field, TemplateControl, hidden
            ' type and ID, with no initial value.
            hidPriority = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hidPriority"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPrint() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ' This field is the third hidden field of the filter set and is built exactly like the
            ' two before it.
            hidPrint = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hidPrint"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidverification() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ' This field is the last of the four filter hidden fields and, unlike the others, its
            ' ID is all lower case.
            hidverification = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hidverification"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAptno() As HtmlInputText
            Dim ctl As New HtmlInputText()
            ' txtAptno is the first of six search boxes added in a row inside the panel.
            txtAptno = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "text")
            ctl.ID = "txtAptno"
            ' The classes AdvContent and Search are shared by all six search boxes, so styling or
            ' script aimed at them applies to the whole set.
            CType(ctl, IAttributeAccessor).SetAttribute("class", "AdvContent Search")
            CType(ctl, IAttributeAccessor).SetAttribute("style", "margin-left: 0px;")
            CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "Patient No")
            ' When the box loses focus, the browser calls GetPatientNumber with the input element
            ' itself as the argument.
            CType(ctl, IAttributeAccessor).SetAttribute("onblur", "GetPatientNumber(this);")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtadvptname() As HtmlInputText
            Dim ctl As New HtmlInputText()
            ' txtadvptname has no onblur handler, unlike the patient, bill and IP number boxes.
            txtadvptname = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "text")
            ctl.ID = "txtadvptname"
            CType(ctl, IAttributeAccessor).SetAttribute("class", "AdvContent Search")
            CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "Patient Name")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtadvsampleno() As HtmlInputText
            Dim ctl As New HtmlInputText()
            ' The placeholder "Order No" shows only while the box is empty and is never posted as
            ' a value.
            txtadvsampleno = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "text")
            ctl.ID = "txtadvsampleno"
            CType(ctl, IAttributeAccessor).SetAttribute("class", "AdvContent Search")
            CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "Order No")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtadvbillno() As HtmlInputText
            Dim ctl As New HtmlInputText()
            txtadvbillno = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "text")
            ctl.ID = "txtadvbillno"
            CType(ctl, IAttributeAccessor).SetAttribute("class", "AdvContent Search")
            CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "Bill No")
            ' GetNumber receives the element and 6. The IP number box below calls the same
            ' function with 10, so the second argument is the only difference between the two
            ' handlers.
            CType(ctl, IAttributeAccessor).SetAttribute("onblur", "GetNumber(this,6);")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtadvipno() As HtmlInputText
            Dim ctl As New HtmlInputText()
            txtadvipno = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "text")
            ctl.ID = "txtadvipno"
            CType(ctl, IAttributeAccessor).SetAttribute("class", "AdvContent Search")
            CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "IP No")
            ' The same GetNumber call as the bill number box, with 10 as the second argument
            ' instead of 6.
            CType(ctl, IAttributeAccessor).SetAttribute("onblur", "GetNumber(this,10);")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtMobileNo() As HtmlInputText
            Dim ctl As New HtmlInputText()
            ' txtMobileNo is the last search box and, like the name box, has no blur handler.
            txtMobileNo = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "text")
            ctl.ID = "txtMobileNo"
            CType(ctl, IAttributeAccessor).SetAttribute("class", "AdvContent Search")
            CType(ctl, IAttributeAccessor).SetAttribute("placeholder", "Mobile")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnNSCode() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ' hdnNSCode sits between the resource slices at 56434 and 56752, just before the
            ' markup that surrounds the Repeater.
            hdnNSCode = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hdnNSCode"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlInputCheckBox
            ' chkAll lives in the header template, so each bind builds one, not one per row.
            Dim ctl As New HtmlInputCheckBox()
            ' TemplateControl is this page, even though the checkbox lives inside the Repeater's
            ' header item.
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ' No page field is assigned for chkAll. Server code has to find it through the header
            ' item, and its rendered id carries the header item's naming-container prefix.
            ctl.ID = "chkAll"
            ' A click calls the client function CheckAll with the checkbox element, which is the
            ' per-row checkboxes' counterpart in the header.
            CType(ctl, IAttributeAccessor).SetAttribute("onclick", "CheckAll(this);")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal container As Control)
            ' The header template is a resource slice from 50728 of length 561, then the
            ' select-all checkbox, then a slice from 51289 of length 1932. 50728+561 = 51289, and
            ' 51289+1932 = 53221, where the first slice in __BuildControl__control2 begins.
            Dim parser As IParserAccessor = container
            ' Resource-based literals read through the pointer set in FrameworkInitialize. A
            ' header built before that call would have no string data to slice.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(50728, 561, True))
            ' The checkbox sits between the two header slices, so its place in the header markup
            ' is fixed by where the first slice ends.
            parser.AddParsedSubObject(Me.__BuildControl__control6())
            ' According to the markup, this slice ends with a rows table and tbody left open. The
            ' footer template closes them, so header and footer must be changed together.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(51289, 1932, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As DataBoundLiteralControl
            ' A DataBoundLiteralControl(2, 1) has two static strings and one bound slot, rendered
            ' as static 0, bound 0, static 1. This slot sits inside the opening <tr tag, so it can
            ' only add attributes.
            Dim ctl As New DataBoundLiteralControl(2, 1)
            ctl.TemplateControl = Me
            ' Static 0 ends with "<tr " and a trailing space. A non-empty bound string therefore
            ' becomes an attribute of that tag, and an empty one leaves the tag plain.
            ctl.SetStaticString(0, vbCrLf & "                                    <tr ")
            ' Static 1 closes the tag with ">" and opens the first cell, where the row checkbox
            ' and hidRemarks follow.
            ctl.SetStaticString(1, ">" & vbCrLf & "                                        <td style="""">" & vbCrLf & "                                            ")
            ' The DataBinding handler fills the single bound slot each time the item is bound.
            ' Until then the slot is empty.
            AddHandler ctl.DataBinding, AddressOf __DataBind__control8
            Return ctl
        End Function

        Public Sub __DataBind__control8(ByVal sender As Object, ByVal e As EventArgs)
            ' The sender is the literal itself. Each row has its own copy of the literal, and all
            ' copies share this one handler.
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' BindingContainer is the RepeaterItem only while this control stays inside the item
            ' template. Moved anywhere else, the cast fails.
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Only an exact, case-sensitive "Y" highlights the row. A DBNull value converts to ""
            ' and leaves the row plain.
            target.SetDataBoundString(0, Convert.ToString(If(container.DataItem("SCAN_PRINTED").ToString() = "Y", "style='background-color:rgb(169, 226, 255);'", ""), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlInputCheckBox
            Dim ctl As New HtmlInputCheckBox()
            ' chkItems is built once per row by the item template. No page field holds it, so
            ' server code must reach it through the row's RepeaterItem.
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ' chkItems repeats on every row. RepeaterItem is a naming container, so each rendered
            ' id differs, and server code must call FindControl on the item rather than on the
            ' page.
            ctl.ID = "chkItems"
            ' A click calls the client function GetCheckedItems with the clicked checkbox.
            CType(ctl, IAttributeAccessor).SetAttribute("onclick", "GetCheckedItems(this);")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ctl.TemplateControl = Me
            ' hidRemarks lives in the first cell, after the row checkbox and a whitespace literal.
            ctl.ID = "hidRemarks"
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctl.DataBinding, AddressOf __DataBinding__control10
            Return ctl
        End Function

        Public Sub __DataBinding__control10(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            ' As in the other row handlers, BindingContainer is expected to be the RepeaterItem of
            ' the row being bound.
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' hidRemarks carries PTC_NAME, the same value as hidptname in the name cell. A DBNull
            ' converts to "".
            target.Value = Convert.ToString(container.DataItem("PTC_NAME"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As DataBoundLiteralControl
            Dim ctl As New DataBoundLiteralControl(2, 1)
            ctl.TemplateControl = Me
            ' Static 0 closes the checkbox cell and opens the serial-number cell. The bound number
            ' appears between static 0 and static 1.
            ctl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            ")
            ctl.SetStaticString(1, vbCrLf & "                                            ")
            ' One handler fills the number. Unlike the other row literals, it reads ItemIndex
            ' rather than a column of the data row.
            AddHandler ctl.DataBinding, AddressOf __DataBind__control11
            Return ctl
        End Function

        Public Sub __DataBind__control11(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' ItemIndex is zero-based, so the first row shows 1. Numbering restarts on every bind
            ' and follows the current result order, not any stored serial.
            target.SetDataBoundString(0, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ctl.TemplateControl = Me
            ' hidSlno repeats on every row. Like chkItems, each rendered id is made unique by the
            ' RepeaterItem naming container.
            ctl.ID = "hidSlno"
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctl.DataBinding, AddressOf __DataBinding__control12
            Return ctl
        End Function

        Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' hidSlno posts back the same 1-based number shown in the Sl column.
            target.Value = Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As DataBoundLiteralControl
            ' Five static strings surround four slots: BM_NO as title and as text, then BMD_DATE
            ' as title and as formatted text.
            Dim ctl As New DataBoundLiteralControl(5, 4)
            ctl.TemplateControl = Me
            ' The title attribute opens with a single quote and a space, so the bound BM_NO
            ' appears in the tooltip after that leading space.
            ctl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style="""" title=' ")
            ctl.SetStaticString(1, "'>" & vbCrLf & "                                            ")
            ' Static 2 closes the bill number cell and opens the date cell with the same
            ' single-quoted title pattern.
            ctl.SetStaticString(2, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style="""" title=' ")
            ctl.SetStaticString(3, "'>" & vbCrLf & "                                            ")
            ' Static 4 leaves the date cell open. hidBillNo and hidBillSlno are rendered into it
            ' next.
            ctl.SetStaticString(4, vbCrLf & "                                            ")
            AddHandler ctl.DataBinding, AddressOf __DataBind__control13
            Return ctl
        End Function

        Public Sub __DataBind__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Both BM_NO slots are HTML-encoded. HtmlEncode also encodes the apostrophe, which
            ' keeps the single-quoted title attribute intact.
            target.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("BM_NO"), CultureInfo.CurrentCulture)))
            ' Slot 1 is the visible cell text and gets the same encoded BM_NO as the title in slot
            ' 0.
            target.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("BM_NO"), CultureInfo.CurrentCulture)))
            ' The title uses the current culture's date text, so it can differ in format from the
            ' dd/MM/yyyy text beside it.
            target.SetDataBoundString(2, Convert.ToString(container.DataItem("BMD_DATE"), CultureInfo.CurrentCulture))
            ' CDate needs a value that converts to a date, so a DBNull BMD_DATE throws here and
            ' stops the bind. Invariant culture keeps day first and the slash separator whatever
            ' the server culture.
            target.SetDataBoundString(3, Convert.ToString(CDate(container.DataItem("BMD_DATE")).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ctl.TemplateControl = Me
            ' hidBillNo sits in the date cell and holds the bill number of its own row.
            ctl.ID = "hidBillNo"
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctl.DataBinding, AddressOf __DataBinding__control14
            Return ctl
        End Function

        Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' BM_NO goes into the value without the HtmlEncode call used for the visible cell. A
            ' DBNull becomes an empty string.
            target.Value = Convert.ToString(container.DataItem("BM_NO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ctl.TemplateControl = Me
            ' hidBillSlno repeats per row inside the Repeater. The page-level hidBillslno is a
            ' separate control whose ID differs only in letter case.
            ctl.ID = "hidBillSlno"
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctl.DataBinding, AddressOf __DataBinding__control15
            Return ctl
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' BMC_SLNO is shown in no cell. This hidden input is the only place in the row that
            ' carries it.
            target.Value = Convert.ToString(container.DataItem("BMC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As DataBoundLiteralControl
            ' Three static strings surround two slots: the tooltip and the visible order number.
            Dim ctl As New DataBoundLiteralControl(3, 2)
            ctl.TemplateControl = Me
            ' The class OrdrActnce is applied only to the order-number cell, so styling or script
            ' aimed at it touches that column alone.
            ctl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""OrdrActnce"" style="""" title=' ")
            ctl.SetStaticString(1, "'>" & vbCrLf & "                                            ")
            ctl.SetStaticString(2, vbCrLf & "                                            ")
            AddHandler ctl.DataBinding, AddressOf __DataBind__control16
            Return ctl
        End Function

        Public Sub __DataBind__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' In this cell the title is BMD_DATE while the text is SRC_RADORDERNO, so hovering
            ' over the order number shows the bill date.
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("BMD_DATE"), CultureInfo.CurrentCulture))
            ' Unlike the title slot, the order number is HTML-encoded before it goes into the cell
            ' text.
            target.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("SRC_RADORDERNO"), CultureInfo.CurrentCulture)))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ctl.TemplateControl = Me
            ' hidBillDate follows the order number inside the same cell.
            ctl.ID = "hidBillDate"
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctl.DataBinding, AddressOf __DataBinding__control17
            Return ctl
        End Function

        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' hidBillDate holds BMD_DATE as current-culture text, not the dd/MM/yyyy form shown.
            ' Code that reads it back must parse it with that same culture.
            target.Value = Convert.ToString(container.DataItem("BMD_DATE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As DataBoundLiteralControl
            Dim ctl As New DataBoundLiteralControl(3, 2)
            ctl.TemplateControl = Me
            ' The patient number cell has a title attribute and nothing else, with no class or
            ' style.
            ctl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td title=' ")
            ctl.SetStaticString(1, "'>" & vbCrLf & "                                            ")
            ' Static 2 leaves the cell open, so hidPatientNo is rendered inside the patient number
            ' cell.
            ctl.SetStaticString(2, vbCrLf & "                                            ")
            AddHandler ctl.DataBinding, AddressOf __DataBind__control18
            Return ctl
        End Function

        Public Sub __DataBind__control18(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' PT_NO is encoded for both the title and the text, while hidPatientNo below keeps the
            ' raw value.
            target.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("PT_NO"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("PT_NO"), CultureInfo.CurrentCulture)))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ctl.TemplateControl = Me
            ' hidPatientNo carries its row's PT_NO, and every row has its own copy.
            ctl.ID = "hidPatientNo"
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctl.DataBinding, AddressOf __DataBinding__control19
            Return ctl
        End Function

        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' A DBNull PT_NO gives an empty value here, while the visible cell shows empty encoded
            ' text.
            target.Value = Convert.ToString(container.DataItem("PT_NO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As DataBoundLiteralControl
            Dim ctl As New DataBoundLiteralControl(3, 2)
            ctl.TemplateControl = Me
            ' The name cell is capped at 100px with an ellipsis, and the full name stays in its
            ' title.
            ctl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""white-space: nowrap; max-width: 100px; text-overflow: ellipsis; overflow: hidden;""" & vbCrLf & "                                            title=' ")
            ctl.SetStaticString(1, "'>" & vbCrLf & "                                            ")
            ctl.SetStaticString(2, vbCrLf & "                                            ")
            AddHandler ctl.DataBinding, AddressOf __DataBind__control20
            Return ctl
        End Function

        Public Sub __DataBind__control20(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Title and text both get the encoded PTC_NAME, so the cell cut off with an ellipsis
            ' still shows the whole name on hover.
            target.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("PTC_NAME"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("PTC_NAME"), CultureInfo.CurrentCulture)))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ctl.TemplateControl = Me
            ' hidptname sits in the name cell of each row. The delivery section builds a separate
            ' Hidptname outside the Repeater.
            ctl.ID = "hidptname"
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctl.DataBinding, AddressOf __DataBinding__control21
            Return ctl
        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' This is the third place the row carries PTC_NAME, after hidRemarks and the name
            ' cell.
            target.Value = Convert.ToString(container.DataItem("PTC_NAME"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As DataBoundLiteralControl
            ' Seven static strings hold six slots: pdc_desc as title and text, the emergency icon,
            ' the OP/IP badge, the VIP/VVIP icon and the MLC icon. Static 6 closes the row opened
            ' in __BuildControl__control8.
            Dim ctl As New DataBoundLiteralControl(7, 6)
            ctl.TemplateControl = Me
            ' Static 0 opens the pdc_desc cell with the same nowrap, 100px and ellipsis style as
            ' the name cell.
            ctl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""white-space: nowrap; max-width: 100px; text-overflow: ellipsis; overflow: hidden;""" & vbCrLf & "                                            title='")
            ctl.SetStaticString(1, "'>" & vbCrLf & "                                            ")
            ' Static 2 closes the description cell and opens a plain cell that holds only the
            ' emergency icon slot.
            ctl.SetStaticString(2, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            ")
            ' Static 3 opens the last cell, which receives the OP/IP badge, the VIP/VVIP icon and
            ' the MLC icon one after another.
            ctl.SetStaticString(3, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style="""">" & vbCrLf & "                                            ")
            ctl.SetStaticString(4, vbCrLf & "                                           ")
            ctl.SetStaticString(5, vbCrLf & "                                            ")
            ctl.SetStaticString(6, vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                ")
            AddHandler ctl.DataBinding, AddressOf __DataBind__control22
            Return ctl
        End Function

        Public Sub __DataBind__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' pdc_desc is encoded for both the title and the text, so markup characters in a
            ' description show as plain text.
            target.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("pdc_desc"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("pdc_desc"), CultureInfo.CurrentCulture)))
            ' These comparisons are late-bound, object against string. Only the exact codes shown
            ' produce markup, and any other value adds nothing to the cell.
            target.SetDataBoundString(2, Convert.ToString(If(container.DataItem("BMC_ER") = "Y", "<span class='Legend'><img src='../Img/Emergency.png' title='Mark as Emergency' style='float: left;'></span>", ""), CultureInfo.CurrentCulture))
            ' "OP" and "IP" map to their badges, and any other bmc_ipopind value leaves this part
            ' empty.
            target.SetDataBoundString(3, Convert.ToString(If(container.DataItem("bmc_ipopind") = "OP", "<span class='Legend OP'>OP</span>", If(container.DataItem("bmc_ipopind") = "IP", "<span class='Legend IP'>IP</span>", "")), CultureInfo.CurrentCulture))
            ' "VV" is tested before "VI". A row carries one PTC_PTTYPE, so at most one icon
            ' appears.
            target.SetDataBoundString(4, Convert.ToString(If(container.DataItem("PTC_PTTYPE") = "VV", "<img src='../Img/vvip.png' style='float:left;margin-top: 5px;' alt='VVIP' title='VVIP' />", If(container.DataItem("PTC_PTTYPE") = "VI", "<img src='../Img/vip.png' style='float:left;margin-top: 5px;' alt='VIP' title='VIP' />", "")), CultureInfo.CurrentCulture))
            ' MLC uses the same exact "Y" test as BMC_ER. With Option Strict off, a DBNull in
            ' BMC_ER, bmc_ipopind, PTC_PTTYPE or PTC_MLC reaches the late-bound = operator, which
            ' throws an InvalidCastException instead of treating it as no match. The bind needs a
            ' non-null value in each of these columns.
            target.SetDataBoundString(5, Convert.ToString(If(container.DataItem("PTC_MLC") = "Y", "<img src='../Img/MLC.png' style='float:left;margin-top: 5px;' alt='MLC' title='MLC' />", ""), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal container As Control)
            ' The item template's additions define the row's HTML order. The <tr> opens in
            ' __BuildControl__control8 and closes at the end of __BuildControl__control22. The
            ' hidden inputs sit between literal pieces inside their cells, so moving a call moves
            ' that field into a different cell.
            Dim parser As IParserAccessor = container
            ' The row literal with the optional highlight style must come first, because it writes
            ' the opening <tr.
            parser.AddParsedSubObject(Me.__BuildControl__control8())
            ' chkItems comes straight after the opened first cell, followed by whitespace and
            ' hidRemarks, all inside that cell.
            parser.AddParsedSubObject(Me.__BuildControl__control9())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            parser.AddParsedSubObject(Me.__BuildControl__control10())
            ' control11 closes the first cell and writes the serial number. hidSlno then lands in
            ' that serial-number cell.
            parser.AddParsedSubObject(Me.__BuildControl__control11())
            parser.AddParsedSubObject(Me.__BuildControl__control12())
            ' control13 writes the bill number cell and opens the date cell, so hidBillNo and
            ' hidBillSlno render inside the date cell.
            parser.AddParsedSubObject(Me.__BuildControl__control13())
            parser.AddParsedSubObject(Me.__BuildControl__control14())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            parser.AddParsedSubObject(Me.__BuildControl__control15())
            ' control16 closes the date cell and opens the order-number cell. hidBillDate follows
            ' inside it.
            parser.AddParsedSubObject(Me.__BuildControl__control16())
            parser.AddParsedSubObject(Me.__BuildControl__control17())
            ' control18 opens the patient number cell, and hidPatientNo is placed inside it.
            parser.AddParsedSubObject(Me.__BuildControl__control18())
            parser.AddParsedSubObject(Me.__BuildControl__control19())
            ' control20 opens the name cell, which then receives hidptname.
            parser.AddParsedSubObject(Me.__BuildControl__control20())
            parser.AddParsedSubObject(Me.__BuildControl__control21())
            ' control22 adds the remaining cells and closes the row, so it must stay the last
            ' addition.
            parser.AddParsedSubObject(Me.__BuildControl__control22())
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(ByVal container As Control)
            Dim parser As IParserAccessor = container
            ' This literal closes the tbody and table that the header template leaves open.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </tbody> </table>" & vbCrLf & "                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRptDetails() As Repeater
            Dim ctl As New Repeater()
            ' No data source is set here. Rows appear only after code sets one and calls DataBind
            ' on the Repeater.
            RptDetails = ctl
            ctl.TemplateControl = Me
            ' When DataBind runs, the header is built once before the items and the footer once
            ' after. With zero rows both still render, leaving an empty table.
            ctl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control5))
            ' The item template runs once per data row and builds a fresh set of row controls each
            ' time, so per-row controls never share state.
            ctl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control7))
            ' The footer template adds only the closing literal, and it renders after the last
            ' item.
            ctl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control23))
            ' RptDetails is a naming container, which is why every row control's rendered id is
            ' unique.
            ctl.ID = "RptDetails"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlplhtests() As PlaceHolder
            Dim ctl As New PlaceHolder()
            ' An empty PlaceHolder renders nothing itself. Anything shown at this spot must be
            ' added to its Controls collection at run time.
            plhtests = ctl
            ctl.TemplateControl = Me
            ctl.ID = "plhtests"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivopbills() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("div")
            divopbills = ctl
            ctl.TemplateControl = Me
            ' The second class on each count div names its summary, here OPSum. The note div that
            ' follows carries the same name.
            CType(ctl, IAttributeAccessor).SetAttribute("class", "SummaryCount OPSum")
            ctl.ID = "divopbills"
            Dim parser As IParserAccessor = ctl
            ' Each summary count starts as the literal 0 until something replaces the div's
            ' content.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadOP() As RadioButton
            ' Nine summary radio buttons are built the same way. Their shared GroupName "Summery"
            ' lets the browser keep at most one checked, so the spelling must stay identical on
            ' all of them.
            Dim ctl As New RadioButton()
            RadOP = ctl
            ctl.TemplateControl = Me
            ' The theme's skin is applied before the properties set below, so those assignments
            ' override skin values.
            ctl.ApplyStyleSheetSkin(Me)
            ' The group name, the hidden style and the skin call are identical for all nine
            ' summary radio buttons.
            ctl.GroupName = "Summery"
            ctl.ID = "RadOP"
            ' They are hidden with display:none rather than Visible=False, so they still render
            ' and post their checked state.
            CType(ctl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivipbills() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("div")
            ' divipbills starts at the literal 0, like the OP count before it.
            divipbills = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("class", "SummaryCount IPSum")
            ctl.ID = "divipbills"
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadIp() As RadioButton
            Dim ctl As New RadioButton()
            ' RadIp repeats the RadOP pattern: the skin is applied, the group is shared, and the
            ' button is hidden.
            RadIp = ctl
            ctl.TemplateControl = Me
            ctl.ApplyStyleSheetSkin(Me)
            ctl.GroupName = "Summery"
            ctl.ID = "RadIp"
            CType(ctl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivEmergency() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("div")
            ' DivEmergency is the count for the Emergency summary and starts at 0.
            DivEmergency = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("class", "SummaryCount Emergency")
            ctl.ID = "DivEmergency"
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlradEmergency() As RadioButton
            Dim ctl As New RadioButton()
            ' The emergency radio button's ID starts with a lower-case r, unlike RadOP and RadIp.
            radEmergency = ctl
            ctl.TemplateControl = Me
            ctl.ApplyStyleSheetSkin(Me)
            ctl.GroupName = "Summery"
            ctl.ID = "radEmergency"
            CType(ctl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivPrintPending() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("div")
            ' This is the count for Print Pending, the fourth summary block.
            DivPrintPending = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("class", "SummaryCount PriPending")
            ctl.ID = "DivPrintPending"
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadPrintPending() As RadioButton
            Dim ctl As New RadioButton()
            ' This button follows the same shared-group and hidden pattern as the others.
            RadPrintPending = ctl
            ctl.TemplateControl = Me
            ctl.ApplyStyleSheetSkin(Me)
            ctl.GroupName = "Summery"
            ctl.ID = "RadPrintPending"
            CType(ctl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivVerified() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("div")
            ' This is the count for Verified Results, the fifth summary block.
            DivVerified = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("class", "SummaryCount Verified")
            ctl.ID = "DivVerified"
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadVerified() As RadioButton
            Dim ctl As New RadioButton()
            ' RadVerified belongs to the Verified block.
            RadVerified = ctl
            ctl.TemplateControl = Me
            ctl.ApplyStyleSheetSkin(Me)
            ctl.GroupName = "Summery"
            ctl.ID = "RadVerified"
            CType(ctl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivParitlayVerified() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("div")
            ' The ID DivParitlayVerified is used exactly as written. Its class name is Partially.
            DivParitlayVerified = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("class", "SummaryCount Partially")
            ctl.ID = "DivParitlayVerified"
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadPartiallyViry() As RadioButton
            Dim ctl As New RadioButton()
            ' The ID RadPartiallyViry must be matched exactly by any code that looks it up.
            RadPartiallyViry = ctl
            ctl.TemplateControl = Me
            ctl.ApplyStyleSheetSkin(Me)
            ctl.GroupName = "Summery"
            ctl.ID = "RadPartiallyViry"
            CType(ctl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivVip() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("div")
            ' This count div belongs to the Vip block and uses the class VipSum.
            DivVip = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("class", "SummaryCount VipSum")
            ctl.ID = "DivVip"
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadVip() As RadioButton
            Dim ctl As New RadioButton()
            ' RadVip belongs to the Vip block.
            RadVip = ctl
            ctl.TemplateControl = Me
            ctl.ApplyStyleSheetSkin(Me)
            ctl.GroupName = "Summery"
            ctl.ID = "RadVip"
            CType(ctl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivVvip() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("div")
            ' This count div belongs to the Vvip block and uses the class VvipSum.
            DivVvip = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("class", "SummaryCount VvipSum")
            ctl.ID = "DivVvip"
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadVVip() As RadioButton
            Dim ctl As New RadioButton()
            ' RadVVip belongs to the Vvip block, the eighth of the nine.
            RadVVip = ctl
            ctl.TemplateControl = Me
            ctl.ApplyStyleSheetSkin(Me)
            ctl.GroupName = "Summery"
            ctl.ID = "RadVVip"
            CType(ctl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivtotReq() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("div")
            ' divtotReq is the total count, inside the plain-HTML div DivTot.
            divtotReq = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("class", "SummaryCount Total")
            ctl.ID = "divtotReq"
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlradTotal() As RadioButton
            Dim ctl As New RadioButton()
            ' radTotal is the last of the nine buttons in the group.
            radTotal = ctl
            ctl.TemplateControl = Me
            ctl.ApplyStyleSheetSkin(Me)
            ctl.GroupName = "Summery"
            ctl.ID = "radTotal"
            ' radTotal is the only one checked initially, which makes Total Requests the default
            ' selection.
            ctl.Checked = True
            CType(ctl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnTotTxt() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            hdnTotTxt = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hdnTotTxt"
            ' Value is set to the empty string explicitly. It is the only summary hidden field
            ' given a Value in this tree.
            ctl.Value = ""
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidBillslno() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ' hidBillslno sits at page level after the summary section. It is separate from the
            ' per-row hidBillSlno, whose ID differs in letter case.
            hidBillslno = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hidBillslno"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtndummy() As HtmlInputSubmit
            ' btndummy is the only submit input in this tree. It is hidden but rendered, and
            ' because it sits inside printupdate, a click posts back asynchronously and refreshes
            ' only the panel.
            Dim ctl As New HtmlInputSubmit()
            btndummy = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "submit")
            ' The caption is "text", which is never seen because the input is hidden.
            ctl.Value = "text"
            ctl.ID = "btndummy"
            CType(ctl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnfilter() As HtmlInputButton
            ' btnfilter and btnAdvearch are hidden type "button" inputs that still render. They
            ' post back only if a server handler renders postback script for them or client script
            ' triggers one.
            Dim ctl As New HtmlInputButton()
            btnfilter = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
            ' As with btndummy, the caption "text" is never displayed.
            ctl.Value = "text"
            ctl.ID = "btnfilter"
            CType(ctl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnAdvearch() As HtmlInputButton
            Dim ctl As New HtmlInputButton()
            ' btnAdvearch is built exactly like btnfilter and differs only in ID and field.
            btnAdvearch = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
            ctl.Value = "text"
            ctl.ID = "btnAdvearch"
            CType(ctl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlspnopcount() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            spnopcount = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("class", "Datacount")
            ' spnopcount starts empty. Its text is whatever server code or script puts there.
            ctl.ID = "spnopcount"
            CType(ctl, IAttributeAccessor).SetAttribute("style", "margin-top: -20px; margin-left: 8px;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlspnmlc() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            ' spnmlc is the count span next to the MLC legend image.
            spnmlc = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("class", "Datacount")
            ctl.ID = "spnmlc"
            CType(ctl, IAttributeAccessor).SetAttribute("style", "margin-top:-6px;margin-left:-3px;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlspnip() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            ' spnip has no style attribute, unlike the OP and MLC count spans.
            spnip = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("class", "Datacount")
            ctl.ID = "spnip"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSpnEmerg() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            SpnEmerg = ctl
            ctl.TemplateControl = Me
            ctl.ID = "SpnEmerg"
            CType(ctl, IAttributeAccessor).SetAttribute("class", "Datacount")
            CType(ctl, IAttributeAccessor).SetAttribute("style", "margin-left: 9px; margin-top: -9px;")
            Dim parser As IParserAccessor = ctl
            ' SpnEmerg starts with the literal text 10 as its only child, unlike the other count
            ' spans, which start empty.
            parser.AddParsedSubObject(New LiteralControl("10"))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVVIPCount() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            ' VVIPCount and VIPCount share the class and the negative margins used by spnmlc.
            VVIPCount = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("class", "Datacount")
            ctl.ID = "VVIPCount"
            CType(ctl, IAttributeAccessor).SetAttribute("style", "margin-top:-6px;margin-left:-3px;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVIPCount() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("span")
            VIPCount = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("class", "Datacount")
            ctl.ID = "VIPCount"
            CType(ctl, IAttributeAccessor).SetAttribute("style", "margin-top:-6px;margin-left:-3px;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnpreview() As HtmlInputButton
            Dim ctl As New HtmlInputButton()
            ' btnpreview is visible from the start and has the caption "Print Preview".
            btnpreview = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
            ctl.ID = "btnpreview"
            ctl.Value = "Print Preview"
            CType(ctl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ' The style string contains a line break carried over from the markup. The browser
            ' treats it as whitespace inside the declaration.
            CType(ctl, IAttributeAccessor).SetAttribute("style", "height: 26px;" & vbCrLf & "                        width: 130px; font-size: 12px; margin-top: 3px; margin-right: 2px;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtntempPrint() As HtmlInputButton
            Dim ctl As New HtmlInputButton()
            ' btntempPrint is the visible print button, with the access key set below.
            btntempPrint = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
            ctl.ID = "btntempPrint"
            ctl.Value = "Print [Alt+P]"
            CType(ctl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctl, IAttributeAccessor).SetAttribute("style", "height: 26px; width: 100px; font-size: 12px; margin-top: 3px; margin-right: 2px;")
            ' Accesskey "p" is the key the Alt+P label refers to. The modifier needed depends on
            ' the browser.
            CType(ctl, IAttributeAccessor).SetAttribute("accesskey", "p")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidDelvStatus() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ' hidDelvStatus sits among the print buttons. Like the other hidden fields, it starts
            ' with no value.
            hidDelvStatus = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hidDelvStatus"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnprint() As HtmlInputButton
            Dim ctl As New HtmlInputButton()
            btnprint = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
            ctl.ID = "btnprint"
            ' The caption is "Print", shorter than the "Print [Alt+P]" caption of btntempPrint.
            ctl.Value = "Print"
            CType(ctl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ' btnprint and btnprinted start hidden with display:none and remain in the markup.
            CType(ctl, IAttributeAccessor).SetAttribute("style", "height: 26px;" & vbCrLf & "                        width: 100px; font-size: 12px; margin-top: 3px; margin-right: 2px; display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnprintIndex() As HtmlInputButton
            Dim ctl As New HtmlInputButton()
            btnprintIndex = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
            ' btnprintIndex is visible from the start, unlike btnprint and btnprinted.
            ctl.ID = "btnprintIndex"
            ctl.Value = "Print Index"
            CType(ctl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctl, IAttributeAccessor).SetAttribute("style", "height: 26px;" & vbCrLf & "                        width: 100px; font-size: 12px; margin-top: 3px; margin-right: 2px;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnprinted() As HtmlInputButton
            Dim ctl As New HtmlInputButton()
            btnprinted = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
            ctl.ID = "btnprinted"
            ' The caption "Duplicate Print" applies once script or server code shows the button.
            ctl.Value = "Duplicate Print"
            CType(ctl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctl, IAttributeAccessor).SetAttribute("style", "height: 26px;" & vbCrLf & "                        width: 150px; font-size: 12px; margin-top: 3px; margin-right: 10px; display: none;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPtNo() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("label")
            ' lblPtNo is an HTML label element that holds only whitespace. Anything shown in it
            ' must be set later through InnerText, InnerHtml or script.
            lblPtNo = ctl
            ctl.TemplateControl = Me
            ctl.ID = "lblPtNo"
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPtName() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("label")
            ' lblPtName starts with whitespace only, like lblPtNo.
            lblPtName = ctl
            ctl.TemplateControl = Me
            ctl.ID = "lblPtName"
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblBillNo() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("label")
            ' lblBillNo sits in the Bill# row of the delivery table.
            lblBillNo = ctl
            ctl.TemplateControl = Me
            ctl.ID = "lblBillNo"
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblDeliverdBy() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("label")
            ' lblDeliverdBy is the last label and sits in the Deliverd By row.
            lblDeliverdBy = ctl
            ctl.TemplateControl = Me
            ctl.ID = "lblDeliverdBy"
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDeliveredTo() As HtmlInputText
            Dim ctl As New HtmlInputText()
            txtDeliveredTo = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "text")
            ctl.ID = "txtDeliveredTo"
            CType(ctl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ' The class Mandatory marks the field for styling or script. The markup itself does
            ' not make the field required.
            CType(ctl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            ' MaxLength 100 is rendered as the maxlength attribute, so the browser caps typed
            ' input at 100 characters.
            ctl.MaxLength = 100
            ' Its width of 65% is relative to the containing cell.
            CType(ctl, IAttributeAccessor).SetAttribute("style", "width: 65%;")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkAllFilimDetails() As HtmlInputCheckBox
            Dim ctl As New HtmlInputCheckBox()
            ' chkAllFilimDetails is a page-level checkbox with no click handler attribute, unlike
            ' chkAll and chkItems.
            chkAllFilimDetails = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctl, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;")
            ctl.ID = "chkAllFilimDetails"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSaveResultDelivery() As HtmlInputButton
            Dim ctl As New HtmlInputButton()
            btnSaveResultDelivery = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctl.ID = "btnSaveResultDelivery"
            ' The server-side Save button starts hidden. The visible Save is the plain
            ' btnSaveResultDeliveryTemp input written in a literal after it.
            CType(ctl, IAttributeAccessor).SetAttribute("style", "display: none;")
            ' The hidden server button still carries the caption "Save".
            ctl.Value = "Save"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnCancel() As HtmlInputButton
            Dim ctl As New HtmlInputButton()
            ' btnCancel is visible and has no client handler attribute here.
            btnCancel = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctl.ID = "btnCancel"
            ctl.Value = "Cancel"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidBmcSlno() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ' hidBmcSlno starts a run of eight hidden fields placed after the Cancel button, each
            ' separated by whitespace.
            hidBmcSlno = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hidBmcSlno"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidBmcCnt() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ' hidBmcCnt starts empty, like the fields around it.
            hidBmcCnt = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hidBmcCnt"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidBmNo() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ' hidBmNo sits at page level. It is separate from the per-row hidBillNo, which holds
            ' the same BM_NO column.
            hidBmNo = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hidBmNo"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidpdCode() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            hidpdCode = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hidpdCode"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPtNo() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ' hidPtNo is the page-level counterpart of the per-row hidPatientNo.
            hidPtNo = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hidPtNo"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPgCode() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            hidPgCode = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hidPgCode"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHidptname() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ' Hidptname has an upper-case H and lives outside the Repeater, so it never collides
            ' with the per-row hidptname.
            Hidptname = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "Hidptname"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidptEmail() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            ' hidptEmail is the next-to-last hidden field in the run, before hdnTopClick.
            hidptEmail = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctl.ID = "hidptEmail"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnTopClick() As HtmlInputHidden
            Dim ctl As New HtmlInputHidden()
            hdnTopClick = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' hdnTopClick starts as "N", and the other delivery hidden fields above start empty.
            ctl.Value = "N"
            ctl.ID = "hdnTopClick"
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnMailSend() As HtmlInputButton
            Dim ctl As New HtmlInputButton()
            ' btnMailSend is hidden with display:none but still rendered, like the other hidden
            ' buttons.
            btnMailSend = ctl
            ctl.TemplateControl = Me
            CType(ctl, IAttributeAccessor).SetAttribute("type", "button")
            ctl.Value = "send"
            ctl.ID = "btnMailSend"
            CType(ctl, IAttributeAccessor).SetAttribute("style", "display: none;")
            CType(ctl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivMailConfirm() As HtmlGenericControl
            Dim ctl As New HtmlGenericControl("div")
            ' DivMailConfirm has a fixed height of 195px and starts with only whitespace inside.
            DivMailConfirm = ctl
            ctl.TemplateControl = Me
            ctl.ID = "DivMailConfirm"
            CType(ctl, IAttributeAccessor).SetAttribute("style", "height: 195px;")
            Dim parser As IParserAccessor = ctl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal container As Control)
            ' Panel content is added in markup order. The resource slices run back to back:
            ' 53221+467 = 53688, 53688+683 = 54371, 54371+2063 = 56434, 56434+318 = 56752,
            ' 56752+539 = 57291, 57291+294 = 57585, 57585+707 = 58292, 58292+271 = 58563,
            ' 58563+266 = 58829, 58829+1307 = 60136, 60136+605 = 60741, 60741+506 = 61247. A
            ' change in one slice's length shifts every later offset.
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            ' hidScrollHeight is the first control in the panel, ahead of the date strip.
            parser.AddParsedSubObject(Me.__BuildControlhidScrollHeight())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            ' The date strip div is absolutely positioned, so its place in this order does not
            ' decide where it appears on screen.
            parser.AddParsedSubObject(Me.__BuildControlDivResultEntry())
            ' The slice at 53221 for 467 holds the static markup between the date strip and the
            ' first filter span.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(53221, 467, True))
            parser.AddParsedSubObject(Me.__BuildControlTypeAllButton())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlTypeIPButton())
            parser.AddParsedSubObject(New LiteralControl(" "))
            parser.AddParsedSubObject(Me.__BuildControlTypeOPButton())
            ' The group labels Priority, Printed and Verification are plain literals placed
            ' between the span groups.
            parser.AddParsedSubObject(New LiteralControl(" Priority "))
            parser.AddParsedSubObject(Me.__BuildControlPrioAllButton())
            parser.AddParsedSubObject(New LiteralControl(" "))
            parser.AddParsedSubObject(Me.__BuildControlPrioNormalButton())
            parser.AddParsedSubObject(New LiteralControl(" "))
            parser.AddParsedSubObject(Me.__BuildControlPrioEmergButton())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    Printed "))
            parser.AddParsedSubObject(Me.__BuildControlPrintAllButton())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlPrintPendingButton())
            parser.AddParsedSubObject(New LiteralControl(" "))
            parser.AddParsedSubObject(Me.__BuildControlPrintPrintedButton())
            parser.AddParsedSubObject(New LiteralControl(" Verification" & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlVerifAllButton())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlVerifVerifiedButton())
            parser.AddParsedSubObject(New LiteralControl(" "))
            parser.AddParsedSubObject(Me.__BuildControlVerifiedPartialButton())
            ' The slice at 53688 for 683 follows the last verification span and comes before
            ' divNurseStationSel.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(53688, 683, True))
            parser.AddParsedSubObject(Me.__BuildControldivNurseStationSel())
            ' This literal closes elements opened in the previous resource slice, so the two must
            ' be edited together.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </span>" & vbCrLf & "                    " & vbCrLf & "                    </img> </span> &nbsp;"))
            ' The four filter hidden fields sit together, right after the filter bar markup.
            parser.AddParsedSubObject(Me.__BuildControlhidType())
            parser.AddParsedSubObject(Me.__BuildControlhidPriority())
            parser.AddParsedSubObject(Me.__BuildControlhidPrint())
            parser.AddParsedSubObject(Me.__BuildControlhidverification())
            ' The slice at 54371 for 2063 is the longest in the panel and ends right before the
            ' first search box.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(54371, 2063, True))
            parser.AddParsedSubObject(Me.__BuildControltxtAptno())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControltxtadvptname())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControltxtadvsampleno())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControltxtadvbillno())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControltxtadvipno())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControltxtMobileNo())
            ' The slice at 56434 for 318 follows the Mobile box and ends before hdnNSCode.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(56434, 318, True))
            parser.AddParsedSubObject(Me.__BuildControlhdnNSCode())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(56752, 539, True))
            ' The Repeater's header, items and footer all render at this spot, between the slices
            ' at 56752 and 57291.
            parser.AddParsedSubObject(Me.__BuildControlRptDetails())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(57291, 294, True))
            ' plhtests sits between the slices at 57291 and 57585.
            parser.AddParsedSubObject(Me.__BuildControlplhtests())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(57585, 707, True))
            ' The summary section starts here. Nine count divs follow, each with a note div and a
            ' hidden radio button, in the order OP, IP, Emergency, Print Pending, Verified,
            ' Partially Verified, Vip, Vvip and Total.
            parser.AddParsedSubObject(Me.__BuildControldivopbills())
            ' The note texts are static literals. Only the count divs and radio buttons are server
            ' controls.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote OPSum'>" & vbCrLf & "                            OP Bills</div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlRadOP())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class='SummaryMain'>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControldivipbills())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote IPSum'>" & vbCrLf & "                            IP Bills</div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlRadIp())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class='SummaryMain'>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlDivEmergency())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote Emergency'>" & vbCrLf & "                            Emergency Bills</div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlradEmergency())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class='SummaryMain'>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlDivPrintPending())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote PriPending'>" & vbCrLf & "                            Print Pending</div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlRadPrintPending())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class='SummaryMain'>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlDivVerified())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote Verified'>" & vbCrLf & "                            Verified Results</div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlRadVerified())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class='SummaryMain'>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlDivParitlayVerified())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote Partially'>" & vbCrLf & "                            Partially Verified</div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlRadPartiallyViry())
            ' This SummaryMain and the next two carry a trailing space in the class value, which
            ' the browser ignores.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class='SummaryMain '>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlDivVip())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote VipSum'>" & vbCrLf & "                            Vip Results" & vbCrLf & "                        </div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlRadVip())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class='SummaryMain '>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlDivVvip())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote VvipSum'>" & vbCrLf & "                            Vvip Results" & vbCrLf & "                        </div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlRadVVip())
            ' DivTot is plain HTML, so client code sees exactly that id.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div id=""DivTot"" class='SummaryMain '>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControldivtotReq())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote Total'>" & vbCrLf & "                            <b class='DocName'>Total Requests</b></div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlradTotal())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ' hdnTotTxt sits inside the Total block, after radTotal.
            parser.AddParsedSubObject(Me.__BuildControlhdnTotTxt())
            ' This literal closes the summary blocks and adds a Clear div before the page-level
            ' hidden field and the hidden buttons.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <!-- Summary Values and Notes -->" & vbCrLf & "            </div>" & vbCrLf & "            <div class=""Clear"">" & vbCrLf & "            </div>" & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhidBillslno())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlbtndummy())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlbtnfilter())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlbtnAdvearch())
            ' The legend bar is plain HTML except for the count spans, which are server controls
            ' added between its literals.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""DivLegendBar"" style=""height: 33px;"">" & vbCrLf & "                <div style=""width: 3%;"" class=""LegendWidth"">" & vbCrLf & "                    <div class=""Legend OP"" title=""OP"">" & vbCrLf & "                        OP"))
            parser.AddParsedSubObject(Me.__BuildControlspnopcount())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div style=""width: 4%;"" class=""LegendWidth"">" & vbCrLf & "                    <img src='../Img/mlc.png' style='margin-left:3px;' alt='MLC' title='MLC' />"))
            parser.AddParsedSubObject(Me.__BuildControlspnmlc())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <div style=""width: 3%;"" class=""LegendWidth"">" & vbCrLf & "                    <div class=""Legend  IP"" title=""IP"" style=""margin-left: 1%;"">" & vbCrLf & "                        IP"))
            parser.AddParsedSubObject(Me.__BuildControlspnip())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div id=""DivEmrgency"" style=""padding-top: 4px;width: 3%;"" class=""LegendWidth"">" & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlSpnEmerg())
            ' The slice at 58292 for 271 follows SpnEmerg and ends just before VVIPCount.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(58292, 271, True))
            parser.AddParsedSubObject(Me.__BuildControlVVIPCount())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <div style=""width: 3%;"" class=""LegendWidth"">" & vbCrLf & "                     <img src='../Img/vip.png' style='margin-left:1px;' alt='VIP' title='VIP' />"))
            parser.AddParsedSubObject(Me.__BuildControlVIPCount())
            ' The slice at 58563 for 266 comes after VIPCount and leads into the print buttons.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(58563, 266, True))
            parser.AddParsedSubObject(Me.__BuildControlbtnpreview())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlbtntempPrint())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlhidDelvStatus())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            ' The print buttons are added in display order: preview, temporary print, hidden
            ' status field, Print, Print Index and Duplicate Print.
            parser.AddParsedSubObject(Me.__BuildControlbtnprint())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlbtnprintIndex())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlbtnprinted())
            ' The slice at 58829 for 1307 opens the delivery section and ends inside the cell that
            ' receives lblPtNo.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(58829, 1307, True))
            parser.AddParsedSubObject(Me.__BuildControllblPtNo())
            ' Each row literal closes the previous cell and row and opens the next labelled row,
            ' in the order Name, Bill# and Deliverd By.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                    <tr>" & vbCrLf & "                        <td>" & vbCrLf & "                            Name:" & vbCrLf & "                        </td>" & vbCrLf & "                        <td colspan=""3"">" & vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControllblPtName())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                    <tr>" & vbCrLf & "                        <td>" & vbCrLf & "                            Bill#:" & vbCrLf & "                        </td>" & vbCrLf & "                        <td colspan=""3"">" & vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControllblBillNo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                    <tr>" & vbCrLf & "                        <td>" & vbCrLf & "                            Deliverd By:" & vbCrLf & "                        </td>" & vbCrLf & "                        <td>" & vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControllblDeliverdBy())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                        <tr>" & vbCrLf & "                            <td>" & vbCrLf & "                                Deliverd To:" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            parser.AddParsedSubObject(Me.__BuildControltxtDeliveredTo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                        <tr>" & vbCrLf & "                            <td>" & vbCrLf & "                                <div style=""width: 100%; margin-left: 100%;"">" & vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControlchkAllFilimDetails())
            ' The slice at 60136 for 605 follows the film details checkbox and leads to the Save
            ' buttons.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(60136, 605, True))
            parser.AddParsedSubObject(Me.__BuildControlbtnSaveResultDelivery())
            ' btnSaveResultDeliveryTemp is literal HTML, not a server control, so its id renders
            ' unchanged and it has no server-side events.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <input type=""button"" class=""NewButton"" id=""btnSaveResultDeliveryTemp"" value=""Save"" />" & vbCrLf & "                            "))
            ' Cancel follows the literal Save button, so the visible order is Save, then Cancel.
            parser.AddParsedSubObject(Me.__BuildControlbtnCancel())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlhidBmcSlno())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlhidBmcCnt())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlhidBmNo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlhidpdCode())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlhidPtNo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlhidPgCode())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlHidptname())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlhidptEmail())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlhdnTopClick())
            ' This image path is relative to the page's own folder ("Img/..."), unlike the
            ' "../Img/..." paths used elsewhere in the page.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                </table>" & vbCrLf & "                <img src=""Img/ReportHandover.png"" style=""position: absolute; top: 34px; right: 13px;"" />" & vbCrLf & "            </div>" & vbCrLf & "            "))
            ' btnMailSend comes after the delivery section's closing div, outside that section.
            parser.AddParsedSubObject(Me.__BuildControlbtnMailSend())
            ' The slice at 60741 for 506 is the last one, and 60741+506 = 61247 is the end of the
            ' resource range this page reads.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(60741, 506, True))
            parser.AddParsedSubObject(Me.__BuildControlDivMailConfirm())
            ' The closing literal ends the outer div, and with it the panel's content.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlprintupdate() As UpdatePanel
            Dim ctl As New UpdatePanel()
            ' printupdate is the page field for the panel, which a ScriptManager on the master or
            ' page must support for partial postbacks to work.
            printupdate = ctl
            ctl.TemplateControl = Me
            ' The whole panel content comes from __BuildControl__control2. Each asynchronous
            ' postback re-renders all of it and replaces it in the browser, which discards
            ' client-side changes made inside the panel.
            ctl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
            ctl.ID = "printupdate"
            ' An empty style attribute is set, which adds no styling.
            CType(ctl, IAttributeAccessor).SetAttribute("style", "")
            Return ctl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal container As Control)
            Dim parser As IParserAccessor = container
            ' DivConfrm sits outside printupdate, so partial postbacks leave it untouched, and its
            ' ids render exactly as written.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""DivConfrm"" style=""display: none"" title=""Block Reason"">" & vbCrLf & "        <b>Reason : </b>&nbsp;<div id=""DivReason"">" & vbCrLf & "        </div>" & vbCrLf & "        <br />" & vbCrLf & "        <b>User : </b>&nbsp;<div id=""Divuser"">" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlprintupdate())
            ' divErrorMessage is also outside the panel, so its content survives partial
            ' postbacks.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divErrorMessage"" style=""display: none;"">" & vbCrLf & "    </div>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal target As radiology_radiologyresultprinting_aspx)
            ' The master page is set here, before PreInit, which is the last point where the base
            ' class could still change it.
            target.Title = ""
            target.MasterPageFile = "~/Radiology/RadiologyMaster.master"
            ' The culture is initialised before any control is built, so the CurrentCulture
            ' conversions in the data bindings use it.
            Me.InitializeCulture()
            ' The keys "head" and "ContentPlaceHolder1" must match the ContentPlaceHolder IDs in
            ' the master page.
            Me.AddContentTemplate("head", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContent1)))
            ' ContentPlaceHolder1 receives the block-reason div, the UpdatePanel and the error
            ' div, in that order.
            Me.AddContentTemplate("ContentPlaceHolder1", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContent2)))
            Dim parser As IParserAccessor = target
            ' With a master page, only whitespace may sit outside the Content regions, which is
            ' all these literals add.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base initialization runs first, before the resource pointer is set and the tree
            ' is built.
            MyBase.FrameworkInitialize()
            ' The resource pointer must be set before the control tree is built, because every
            ' CreateResourceBasedLiteralControl call reads its bytes through it.
            Me.SetStringResourcePointer(__stringResource, 0)
            ' Building the tree inside FrameworkInitialize means it exists before any page event
            ' such as PreInit or Init is raised.
            Me.__BuildControlTree(Me)
            ' Every instance gets the same wrapped dependency list built once in New.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Request validation is switched on here for the lazily read request collections. A
            ' posted form value or query string that looks like markup raises
            ' HttpRequestValidationException when first read. This covers the delivery and search
            ' text boxes.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' This returns a fixed constant, so every instance reports the same hash for this page
            ' type without computing one at run time.
            Return -205078272
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' The override only forwards to the base class. FrameworkInitialize, and with it the
            ' tree build, runs from inside this call.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
