' Builds the control tree of a rate and tax editing page on each request: a head with a title,
' stylesheets and a script tag, then a form holding a script manager, a progress message and an
' update panel. The panel's template lays out filter inputs (store, category, item, tax, and a
' deduct/add option with a revision value), apply and reset buttons, a repeater of rate rows,
' hidden setting fields, and save, cancel and close buttons. FrameworkInitialize drives the build.
' It first points the page at the shared string resource, then calls __BuildControlTree, which
' calls the builder methods top down and appends each control to its parent in markup order. Large
' runs of static markup are slices of that resource. Each repeater row fills its cells and hidden
' fields from the bound data item and formats the rate columns with the digit count held in
' hdnDecimalRound.
Namespace ASP
    Partial Public Class indent_outlettaxrateediting_aspx
        Inherits Global.OutletTaxRateEditing
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared flag that records whether the shared resource and dependency fields below have
        ''' been filled. It is per type, not per request, so the constructor reads the resource only
        ''' until one construction completes.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Holds the page's string resource as returned by ReadStringResource. FrameworkInitialize
        ''' hands it to SetStringResourcePointer, and every CreateResourceBasedLiteralControl call
        ''' then slices markup out of it by offset and length.
        ''' </summary>
        Private Shared __stringResource As Object

        ''' <summary>
        ''' Wrapped list of the two files this page depends on. Each instance adds it in
        ''' FrameworkInitialize, so a change to either file invalidates the page.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Sets the page's virtual path on every instance. On the first construction it also loads
        ''' the shared string resource and dependency list, and later instances reuse both.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
            ' Set on every instance, before the shared check, because it is per-object state that
            ' the base page uses to resolve its own location.
            Me.AppRelativeVirtualPath = "~/Indent/OutletTaxRateEditing.aspx"
            ' Only the shared fields sit behind this check. The virtual path above must not move
            ' inside it, or every instance after the first would lack its path.
            If (indent_outlettaxrateediting_aspx.__initialized = False) Then
                indent_outlettaxrateediting_aspx.__stringResource = Me.ReadStringResource()
                Dim dependencies() As String
                ' A VB array bound of 1 means the upper index is 1, so this allocates two slots,
                ' indexes 0 and 1, for the markup file and its code file.
                dependencies = New String(1) {}
                dependencies(0) = "~/Indent/OutletTaxRateEditing.aspx"
                dependencies(1) = "~/Indent/OutletTaxRateEditing.aspx.vb"
                indent_outlettaxrateediting_aspx.__fileDependencies = GetWrappedFileDependencies(dependencies)
                ' The flag is set last. If ReadStringResource or GetWrappedFileDependencies
                ' throws, the flag stays False and the next construction tries the whole setup
                ' again instead of keeping half-filled shared fields.
                indent_outlettaxrateediting_aspx.__initialized = True
            End If
        End Sub

        ''' <summary>
        ''' Returning False turns off automatic wiring of handlers by name such as Page_Load. Page
        ''' event handlers must be attached explicitly, for example with Handles clauses in the
        ''' partner class.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds the title element. Its only child is a literal, and that literal becomes the text
        ''' the browser shows as the page title.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control3() As System.Web.UI.HtmlControls.HtmlTitle
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlTitle
            __ctrl = New System.Web.UI.HtmlControls.HtmlTitle()
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("Rate Editing"))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the first stylesheet link. The relative href climbs one folder from the page's
        ''' own folder, so moving the page to another depth breaks the path. The rel and type values
        ''' go through IAttributeAccessor because HtmlLink exposes no typed property for them.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control4() As System.Web.UI.HtmlControls.HtmlLink
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlLink
            __ctrl = New System.Web.UI.HtmlControls.HtmlLink()
            __ctrl.Href = "../css/EMRStyle.css"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Second stylesheet link, built the same way as the first. It comes after the first in the
        ''' head, so its rules win where both set the same property.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control5() As System.Web.UI.HtmlControls.HtmlLink
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlLink
            __ctrl = New System.Web.UI.HtmlControls.HtmlLink()
            __ctrl.Href = "../css/EMRPatientRecord.css"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Theme stylesheet link. In the head it is placed after a resource slice and before the
        ''' inline script tag, so it loads after the page's own two stylesheets.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control6() As System.Web.UI.HtmlControls.HtmlLink
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlLink
            __ctrl = New System.Web.UI.HtmlControls.HtmlLink()
            __ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the list-box stylesheet link. It sets rel but, unlike the other three links, no
        ''' type attribute.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control7() As System.Web.UI.HtmlControls.HtmlLink
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlLink
            __ctrl = New System.Web.UI.HtmlControls.HtmlLink()
            __ctrl.Href = "../jqueryui/css/listbox.css"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Assembles the head in a fixed order: title, two page stylesheets, a resource slice, the
        ''' theme stylesheet, a script tag, the list-box stylesheet, then a long resource slice.
        ''' Moving a child here changes the order in which the browser loads these assets and which
        ''' rules override others.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control2() As System.Web.UI.HtmlControls.HtmlHead
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlHead
            __ctrl = New System.Web.UI.HtmlControls.HtmlHead("head")
            Dim title As System.Web.UI.HtmlControls.HtmlTitle = Me.__BuildControl__control3()
            Dim styleLink As System.Web.UI.HtmlControls.HtmlLink
            Dim recordLink As System.Web.UI.HtmlControls.HtmlLink
            Dim themeLink As System.Web.UI.HtmlControls.HtmlLink
            Dim listboxLink As System.Web.UI.HtmlControls.HtmlLink
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(title)
            styleLink = Me.__BuildControl__control4()
            __parser.AddParsedSubObject(styleLink)
            recordLink = Me.__BuildControl__control5()
            __parser.AddParsedSubObject(recordLink)
            ' Static markup taken from the string resource: 349 characters starting at offset 0.
            ' The True argument marks the slice as ASCII-only, which lets the framework write it
            ' without re-encoding.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 349, True))
            themeLink = Me.__BuildControl__control6()
            __parser.AddParsedSubObject(themeLink)
            ' Inline script tag written as a plain literal, not a control. It is placed after the
            ' theme stylesheet and before the list-box stylesheet.
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    <script src=""../jqueryui/js/jquery.dataTables.js"" type=""text/javascript""></script>" & vbCrLf & "    "))
            listboxLink = Me.__BuildControl__control7()
            __parser.AddParsedSubObject(listboxLink)
            ' The longest slice, 24582 characters starting at 349 (the end of the first slice). It
            ' closes the head's content, and the head is returned right after it.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(349, 24582, True))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Creates the script manager and stores it in the page field ScriptManager1. The update
        ''' panel and progress control built later in the form depend on it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlScriptManager1() As System.Web.UI.ScriptManager
            Dim __ctrl As System.Web.UI.ScriptManager
            __ctrl = New System.Web.UI.ScriptManager()
            Me.ScriptManager1 = __ctrl
            __ctrl.ID = "ScriptManager1"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Template body for the progress control: a single literal holding the wait message. It
        ''' runs once each time the template is instantiated into a container.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub __BuildControl__control8(ByVal __ctrl As System.Web.UI.Control)
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                <div class=""divNormalMessage"">" & vbCrLf & "                    Processing.. Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' Creates the progress control and stores it in divLoadMessage. No AssociatedUpdatePanelID
        ''' is set, so it reacts to any asynchronous postback on the page rather than to one panel.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControldivLoadMessage() As System.Web.UI.UpdateProgress
            Dim __ctrl As System.Web.UI.UpdateProgress
            __ctrl = New System.Web.UI.UpdateProgress()
            Me.divLoadMessage = __ctrl
            ' The template is wrapped as a delegate, so __BuildControl__control8 runs only when
            ' the progress control instantiates its template, not here.
            __ctrl.ProgressTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control8))
            __ctrl.ID = "divLoadMessage"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Visible store text box, stored in the page field txtStore. It carries the Mandatory
        ''' class, as do the item and tax boxes but not the category box. Setting TemplateControl to
        ''' Me ties the box to this page for resolving URLs and names.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControltxtStore() As System.Web.UI.HtmlControls.HtmlInputText
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputText()
            Me.txtStore = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtStore"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-align: left; width: 95%;")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Mandatory")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden partner of the store box, placed right after it in the same cell. It is an
        ''' HtmlInputHidden, so its value posts back with the form but is not shown.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlhdnStore() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnStore = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnStore"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Category text box. Unlike the store, item and tax boxes, it gets no Mandatory class, so
        ''' anything that keys on that class treats category as optional.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControltxtCategory() As System.Web.UI.HtmlControls.HtmlInputText
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputText()
            Me.txtCategory = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtCategory"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-align: left; width: 95%;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden partner of the category box, stored in hdnCategory and placed right after it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlhdnCategory() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnCategory = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnCategory"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Item text box, marked Mandatory and sized to 95% of its cell like the store and tax
        ''' boxes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControltxtItem() As System.Web.UI.HtmlControls.HtmlInputText
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputText()
            Me.txtItem = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtItem"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-align: left; width: 95%;")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Mandatory")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden partner of the item box, stored in hdnItem.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlhdnItem() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnItem = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnItem"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden field stored in hdnMRPLessStk. Unlike the store, category, item and tax hidden
        ''' fields, it has no visible partner box; it sits directly after hdnItem in the item cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlhdnMRPLessStk() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnMRPLessStk = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnMRPLessStk"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Tax text box, marked Mandatory. It is placed after a resource slice, which supplies the
        ''' markup between the item cell and the tax cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControltxtTax() As System.Web.UI.HtmlControls.HtmlInputText
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputText()
            Me.txtTax = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtTax"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-align: left; width: 95%;")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Mandatory")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden partner of the tax box, stored in hdnTax.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlhdnTax() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnTax = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnTax"
            Return __ctrl
        End Function

        ''' <summary>
        ''' First option of the deduct/add select: value "D", text "Deduct".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control10() As System.Web.UI.WebControls.ListItem
            Dim __ctrl As System.Web.UI.WebControls.ListItem
            __ctrl = New System.Web.UI.WebControls.ListItem()
            __ctrl.Value = "D"
            __ctrl.Text = "Deduct"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Second option: value "A", text "Add". The select posts "A" or "D", not the display text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control11() As System.Web.UI.WebControls.ListItem
            Dim __ctrl As System.Web.UI.WebControls.ListItem
            __ctrl = New System.Web.UI.WebControls.ListItem()
            __ctrl.Value = "A"
            __ctrl.Text = "Add"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Deduct/add select stored in cmdOption. Deduct is added first, so when nothing has been
        ''' chosen or posted, the browser shows and submits "D".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlcmdOption() As System.Web.UI.HtmlControls.HtmlSelect
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlSelect
            __ctrl = New System.Web.UI.HtmlControls.HtmlSelect()
            Me.cmdOption = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "cmdOption"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "jumpFocusToNext")
            ' Options are created and appended in this order, and that order is the order they
            ' appear in the list.
            Dim deductItem As System.Web.UI.WebControls.ListItem = Me.__BuildControl__control10()
            Dim addItem As System.Web.UI.WebControls.ListItem
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(deductItem)
            addItem = Me.__BuildControl__control11()
            __parser.AddParsedSubObject(addItem)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden field stored in hdnSalesTaxPer. It sits in the same cell as the select and the
        ''' revision value box.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlhdnSalesTaxPer() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnSalesTaxPer = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnSalesTaxPer"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Revision value box stored in txtRevVal, right-aligned for numbers. MaxLength 5 caps
        ''' input in the browser at five characters: "12.50" fits, "100.00" does not.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControltxtRevVal() As System.Web.UI.HtmlControls.HtmlInputText
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputText()
            Me.txtRevVal = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtRevVal"
            __ctrl.MaxLength = 5
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-align:right;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Apply button stored in btnApply. As type "button" it never submits the form by itself.
        ''' Its click runs btnApply_onclick from the page's client script and returns that result to
        ''' the browser.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlbtnApply() As System.Web.UI.HtmlControls.HtmlInputButton
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputButton
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputButton()
            Me.btnApply = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnApply"
            __ctrl.Value = "Apply"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin-top: 0px;")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onclick", "return btnApply_onclick()")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Reset button stored in btnReset. It is built like Apply but has no onclick attribute
        ''' here, so any click behavior has to be attached some other way.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlbtnReset() As System.Web.UI.HtmlControls.HtmlInputButton
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputButton
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputButton()
            Me.btnReset = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnReset"
            __ctrl.Value = "Reset"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin-top: 0px;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Repeater header template: a single resource slice, 1980 characters from offset 24931
        ''' (349 + 24582, the end of the head's last slice). It opens the rate table that the footer
        ''' template closes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub __BuildControl__control12(ByVal __ctrl As System.Web.UI.Control)
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(24931, 1980, True))
        End Sub

        ''' <summary>
        ''' Opening of each repeater row. A DataBoundLiteralControl with 2 static strings and 1
        ''' bound string renders static 0, bound 0, static 1. That writes the row and first-cell
        ''' start tags, then the row number, then indentation.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control14() As System.Web.UI.DataBoundLiteralControl
            Dim __ctrl As System.Web.UI.DataBoundLiteralControl
            __ctrl = New System.Web.UI.DataBoundLiteralControl(2, 1)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                <tr>" & vbCrLf & "                                    <td style=""width: 5%;"">" & vbCrLf & "                                        ")
            __ctrl.SetStaticString(1, vbCrLf & "                                        ")
            ' The row number is filled only when DataBind runs on the repeater. Without a bind,
            ' the bound slot stays empty and the row renders with no number.
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control14
            Return __ctrl
        End Function

        ''' <summary>
        ''' Binds the row number. ItemIndex counts from 0 within the repeater's items, so the first
        ''' row shows "1" and the tenth shows "10". The cast of BindingContainer to RepeaterItem
        ''' holds because this control only lives in the repeater's item template.
        ''' </summary>
        Public Sub __DataBind__control14(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Builds the per-row label with ID lblTax. Its Style attribute hides it, so the tax value
        ''' is in the page's HTML but not visible in the first cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control15() As System.Web.UI.WebControls.Label
            Dim __ctrl As System.Web.UI.WebControls.Label
            __ctrl = New System.Web.UI.WebControls.Label()
            __ctrl.TemplateControl = Me
            ' Skin properties from the page's stylesheet theme are applied before the ID and other
            ' values are set here. Values set afterwards override the skin.
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblTax"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none;")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control15
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies the row's "Tax" field into the hidden label. The DataItem lookup is late-bound by
        ''' column name, so a missing column throws at bind time. A DBNull value converts to an
        ''' empty string instead of throwing.
        ''' </summary>
        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim dataBindingExpressionBuilderTarget As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
            Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Container.DataItem("Tax"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Hidden per-row field with ID hidSlno. Every row uses the same ID, but each RepeaterItem
        ''' is a naming container, so the rendered names differ per row and FindControl on an item
        ''' reaches that row's copy.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control16() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidSlno"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control16
            Return __ctrl
        End Function

        ''' <summary>
        ''' Writes the same 1-based number that __DataBind__control14 shows in the first cell. For
        ''' the third row, ItemIndex 2 gives "3" in both the visible cell and this hidden value.
        ''' </summary>
        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim dataBindingExpressionBuilderTarget As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control17() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDocDt"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control17
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies ITD_DOCDT as text. A date value is written in the current culture's general
        ''' format, so whatever reads this value back must parse it with the same culture.
        ''' </summary>
        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim dataBindingExpressionBuilderTarget As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ITD_DOCDT"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control18() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnBatch"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control18
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies the row's BATCH field. The same field is also shown as visible text in the second
        ''' cell by __DataBind__control28.
        ''' </summary>
        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim dataBindingExpressionBuilderTarget As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("BATCH"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control19() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnTaxCode"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control19
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies TX_CODE, the row's existing tax code, into hdnTaxCode. The revised code typed
        ''' into txtReviTaxCode sits separately in the same row.
        ''' </summary>
        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim dataBindingExpressionBuilderTarget As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("TX_CODE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control20() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnItCode"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control20
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies IT_CODE into the row's hdnItCode.
        ''' </summary>
        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim dataBindingExpressionBuilderTarget As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("IT_CODE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control21() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDocType"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control21
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies ITC_DOCTYPE into the row's hdnDocType. DBNull becomes an empty string.
        ''' </summary>
        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim dataBindingExpressionBuilderTarget As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ITC_DOCTYPE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control22() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDocNo"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies ITC_DOCNO into the row's hdnDocNo.
        ''' </summary>
        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim dataBindingExpressionBuilderTarget As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ITC_DOCNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control23() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnItcSlno"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control23
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies ITC_SLNO into hdnItcSlno. This is the data row's own number, distinct from the
        ''' 1-based display number held in hidSlno.
        ''' </summary>
        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim dataBindingExpressionBuilderTarget As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ITC_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control24() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnMRP"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control24
            Return __ctrl
        End Function

        ''' <summary>
        ''' Writes MRP rounded to the number of decimals held in hdnDecimalRound, with digit
        ''' grouping off. With "2" in that field, 1234.5 becomes "1234.50" (no thousands separator),
        ''' and the decimal mark follows the current culture. DBNull is checked first because CDbl
        ''' would throw on it; null gives an empty value.
        ''' </summary>
        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim dataBindingExpressionBuilderTarget As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(If(IsDBNull(Eval("MRP")), "", FormatNumber(CDbl(Eval("MRP")), CInt(hdnDecimalRound.Value.Trim()), TriState.UseDefault, TriState.UseDefault, TriState.False)), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control25() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnCostRate"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control25
            Return __ctrl
        End Function

        ''' <summary>
        ''' Same formatting as MRP, applied to CostRate. CInt on the trimmed hdnDecimalRound value
        ''' throws if that field is empty or not a whole number, so it must be filled before the
        ''' repeater is bound.
        ''' </summary>
        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim dataBindingExpressionBuilderTarget As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(If(IsDBNull(Eval("CostRate")), "", FormatNumber(CDbl(Eval("CostRate")), CInt(hdnDecimalRound.Value.Trim()), TriState.UseDefault, TriState.UseDefault, TriState.False)), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control26() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnSaleRate"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control26
            Return __ctrl
        End Function

        ''' <summary>
        ''' Same rounding and null handling, applied to SaleRate. The result matches the visible
        ''' sale rate cell because both use the same expression and digit count.
        ''' </summary>
        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim dataBindingExpressionBuilderTarget As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(If(IsDBNull(Eval("SaleRate")), "", FormatNumber(CDbl(Eval("SaleRate")), CInt(hdnDecimalRound.Value.Trim()), TriState.UseDefault, TriState.UseDefault, TriState.False)), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control27() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnReviRate"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control27
            Return __ctrl
        End Function

        ''' <summary>
        ''' Rounds RevisedRate the same way. Unlike cost, MRP and sale rate, this value is kept only
        ''' in the hidden field and has no visible cell in the row.
        ''' </summary>
        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim dataBindingExpressionBuilderTarget As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(If(IsDBNull(Eval("RevisedRate")), "", FormatNumber(CDbl(Eval("RevisedRate")), CInt(hdnDecimalRound.Value.Trim()), TriState.UseDefault, TriState.UseDefault, TriState.False)), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Middle section of each row: 6 static and 5 bound strings, rendered as static 0, bound 0,
        ''' up to static 4, bound 4, then static 5. Each static string closes the previous cell and
        ''' opens the next. The cells are 15% for batch, 10% each for cost, MRP and sale rate, 10%
        ''' for tax, and finally a 20% cell left open for the revised tax code inputs.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control28() As System.Web.UI.DataBoundLiteralControl
            Dim __ctrl As System.Web.UI.DataBoundLiteralControl
            __ctrl = New System.Web.UI.DataBoundLiteralControl(6, 5)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 15%;"">" & vbCrLf & "                                        ")
            __ctrl.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;text-align:right;"">" & vbCrLf & "                                        ")
            __ctrl.SetStaticString(2, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;text-align:right; "">" & vbCrLf & "                                        ")
            __ctrl.SetStaticString(3, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;text-align:right;padding-right:10px;"">" & vbCrLf & "                                        ")
            __ctrl.SetStaticString(4, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;"">" & vbCrLf & "                                        ")
            __ctrl.SetStaticString(5, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 20%;"">" & vbCrLf & "                                        ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control28
            Return __ctrl
        End Function

        ''' <summary>
        ''' Fills the five bound slots of the middle section in cell order: batch, cost rate, MRP,
        ''' sale rate, tax. Slot numbers must stay in step with the static strings, or values shift
        ''' into the wrong columns.
        ''' </summary>
        Public Sub __DataBind__control28(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("BATCH"), System.Globalization.CultureInfo.CurrentCulture))
            ' Eval reads the current data item from the binding context, which is this row while
            ' the repeater binds. So Eval here and Container.DataItem on the neighboring lines
            ' address the same record.
            target.SetDataBoundString(1, System.Convert.ToString(If(IsDBNull(Eval("CostRate")), "", FormatNumber(CDbl(Eval("CostRate")), CInt(hdnDecimalRound.Value.Trim()), TriState.UseDefault, TriState.UseDefault, TriState.False)), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, System.Convert.ToString(If(IsDBNull(Eval("MRP")), "", FormatNumber(CDbl(Eval("MRP")), CInt(hdnDecimalRound.Value.Trim()), TriState.UseDefault, TriState.UseDefault, TriState.False)), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, System.Convert.ToString(If(IsDBNull(Eval("SaleRate")), "", FormatNumber(CDbl(Eval("SaleRate")), CInt(hdnDecimalRound.Value.Trim()), TriState.UseDefault, TriState.UseDefault, TriState.False)), System.Globalization.CultureInfo.CurrentCulture))
            ' Tax is written raw, without rounding, unlike the three rate slots above. A DBNull
            ' tax converts to an empty string.
            target.SetDataBoundString(4, System.Convert.ToString(Container.DataItem("Tax"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Per-row revised tax code box with ID txtReviTaxCode, limited to 17 characters. It has no
        ''' binding, so it renders empty on every bind and any value comes from the user or script.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control29() As System.Web.UI.HtmlControls.HtmlInputText
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputText()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 82%; text-align: left;")
            __ctrl.MaxLength = 17
            __ctrl.ID = "txtReviTaxCode"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Per-row hidden field paired with txtReviTaxCode. The ID is set before the type
        ''' attribute, unlike its neighbors, but neither setting depends on the other, so the order
        ''' does not change the output.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control30() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hdnReviTaxCode"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Per-row revised rate box, right-aligned and capped at 17 characters. On each key press
        ''' it returns the result of the NumbersOnly script function, and a false return cancels
        ''' that keystroke in the browser.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control31() As System.Web.UI.HtmlControls.HtmlInputText
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputText()
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 82%; text-align: right;")
            __ctrl.MaxLength = 17
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            __ctrl.ID = "txtRate"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Item template, run once for each data row. It writes the row opening, then puts the
        ''' hidden label and the twelve hidden fields all in the first 5% cell. The middle cells,
        ''' the revised code cell and the revised rate cell follow. Cell widths total 100% (5 + 15 +
        ''' 10 + 10 + 10 + 10 + 20 + 20).
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub __BuildControl__control13(ByVal __ctrl As System.Web.UI.Control)
            Dim rowStart As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control14()
            Dim hdnItcSlno As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hdnMRP As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hdnCostRate As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hdnSaleRate As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hdnReviRate As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim rateCells As System.Web.UI.DataBoundLiteralControl
            Dim txtReviTaxCode As System.Web.UI.HtmlControls.HtmlInputText
            Dim hdnReviTaxCode As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim txtRate As System.Web.UI.HtmlControls.HtmlInputText
            Dim lblTax As System.Web.UI.WebControls.Label
            Dim hidSlno As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hdnDocDt As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hdnBatch As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hdnTaxCode As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hdnItCode As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hdnDocType As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hdnDocNo As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            ' The row-start literal must be added first because it opens the table row and first
            ' cell that the following hidden controls are rendered into.
            __parser.AddParsedSubObject(rowStart)
            lblTax = Me.__BuildControl__control15()
            __parser.AddParsedSubObject(lblTax)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            hidSlno = Me.__BuildControl__control16()
            __parser.AddParsedSubObject(hidSlno)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            hdnDocDt = Me.__BuildControl__control17()
            __parser.AddParsedSubObject(hdnDocDt)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            hdnBatch = Me.__BuildControl__control18()
            __parser.AddParsedSubObject(hdnBatch)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            hdnTaxCode = Me.__BuildControl__control19()
            __parser.AddParsedSubObject(hdnTaxCode)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            hdnItCode = Me.__BuildControl__control20()
            __parser.AddParsedSubObject(hdnItCode)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            hdnDocType = Me.__BuildControl__control21()
            __parser.AddParsedSubObject(hdnDocType)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            hdnDocNo = Me.__BuildControl__control22()
            __parser.AddParsedSubObject(hdnDocNo)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            hdnItcSlno = Me.__BuildControl__control23()
            __parser.AddParsedSubObject(hdnItcSlno)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            hdnMRP = Me.__BuildControl__control24()
            __parser.AddParsedSubObject(hdnMRP)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            hdnCostRate = Me.__BuildControl__control25()
            __parser.AddParsedSubObject(hdnCostRate)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            hdnSaleRate = Me.__BuildControl__control26()
            __parser.AddParsedSubObject(hdnSaleRate)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            hdnReviRate = Me.__BuildControl__control27()
            __parser.AddParsedSubObject(hdnReviRate)
            ' The middle section is appended right after hdnReviRate with no whitespace literal
            ' between them, because its first static string starts with its own line break.
            rateCells = Me.__BuildControl__control28()
            __parser.AddParsedSubObject(rateCells)
            txtReviTaxCode = Me.__BuildControl__control29()
            __parser.AddParsedSubObject(txtReviTaxCode)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            hdnReviTaxCode = Me.__BuildControl__control30()
            __parser.AddParsedSubObject(hdnReviTaxCode)
            ' Closes the revised tax code cell and opens the last 20% cell, which holds only
            ' txtRate.
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 20%;text-align:right;padding-right:10px;"">" & vbCrLf & "                                        "))
            txtRate = Me.__BuildControl__control31()
            __parser.AddParsedSubObject(txtRate)
            ' Closes the last cell and the row. Every row therefore renders a complete table row,
            ' which keeps the table well formed for any number of items, including zero.
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            "))
        End Sub

        ''' <summary>
        ''' Footer template: closes the table that the header template opened. If the repeater has
        ''' no items, the header and footer still render around an empty body.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub __BuildControl__control32(ByVal __ctrl As System.Web.UI.Control)
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                </table>" & vbCrLf & "                            "))
        End Sub

        ''' <summary>
        ''' Rate repeater stored in rptRateEditing. Header, item and footer templates are all
        ''' delegates, so their builders run only when the repeater instantiates them during binding
        ''' or when it rebuilds its items.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlrptRateEditing() As System.Web.UI.WebControls.Repeater
            Dim __ctrl As System.Web.UI.WebControls.Repeater
            __ctrl = New System.Web.UI.WebControls.Repeater()
            Me.rptRateEditing = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
            ' One item template for every row. There is no alternating template, so all rows share
            ' the same markup and IDs, which are kept apart per row by the RepeaterItem naming
            ' containers.
            __ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control13))
            __ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control32))
            __ctrl.ID = "rptRateEditing"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden field stored in hdnDecimalRound. The rate binding handlers parse its value as the
        ''' number of decimal places. It is created after the repeater in the panel template, but it
        ''' must hold a whole number before the repeater is bound, or CInt throws.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlhdnDecimalRound() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnDecimalRound = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDecimalRound"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden field stored in hdnMarginValue, placed after the repeater beside the other
        ''' page-wide hidden settings.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlhdnMarginValue() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnMarginValue = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnMarginValue"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden field stored in hdnlogreasonparam, placed with the other page-wide hidden
        ''' settings.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlhdnlogreasonparam() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnlogreasonparam = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnlogreasonparam"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Button stored in btnItemDetails with display set to none. It renders in the form but is
        ''' not visible or clickable by the user; it can only be triggered from script.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlbtnItemDetails() As System.Web.UI.HtmlControls.HtmlInputButton
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputButton
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputButton()
            Me.btnItemDetails = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnItemDetails"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Save button stored in btSave. Its accesskey "S" matches the "[Alt+S]" shown in its
        ''' label. It is type "button", so it does not submit the form by itself.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlbtSave() As System.Web.UI.HtmlControls.HtmlInputButton
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputButton
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputButton()
            Me.btSave = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btSave"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.Value = "Save[Alt+S]"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100px; height: 30px;")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("accesskey", "S")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Cancel button with accesskey "C". The label and the key must change together, and the
        ''' key must stay distinct from the save and close keys.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlbtnCancel() As System.Web.UI.HtmlControls.HtmlInputButton
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputButton
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputButton()
            Me.btnCancel = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnCancel"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.Value = "Cancel[Alt+C]"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100px; height: 30px;")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("accesskey", "C")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Close button with accesskey "O", matching its "[Alt+O]" label. This keeps its key apart
        ''' from "C", which Cancel uses.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlbtnClose() As System.Web.UI.HtmlControls.HtmlInputButton
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputButton
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputButton()
            Me.btnClose = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnClose"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.Value = "Close[Alt+O]"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100px; height: 30px;")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("accesskey", "O")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Content template of the update panel. It builds the filter row, the repeater, the hidden
        ''' setting fields and the bottom buttons, with literals and resource slices between them.
        ''' The page fields it assigns, such as txtStore and rptRateEditing, are filled when the
        ''' panel instantiates this template, not when the page object is constructed.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub __BuildControl__control9(ByVal __ctrl As System.Web.UI.Control)
            Dim storeText As System.Web.UI.HtmlControls.HtmlInputText
            Dim optionSelect As System.Web.UI.HtmlControls.HtmlSelect
            Dim salesTaxPerHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim revValText As System.Web.UI.HtmlControls.HtmlInputText
            Dim applyButton As System.Web.UI.HtmlControls.HtmlInputButton
            Dim resetButton As System.Web.UI.HtmlControls.HtmlInputButton
            Dim rateRepeater As System.Web.UI.WebControls.Repeater
            Dim decimalRoundHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim marginValueHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim logReasonHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim itemDetailsButton As System.Web.UI.HtmlControls.HtmlInputButton
            Dim storeHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim saveButton As System.Web.UI.HtmlControls.HtmlInputButton
            Dim cancelButton As System.Web.UI.HtmlControls.HtmlInputButton
            Dim closeButton As System.Web.UI.HtmlControls.HtmlInputButton
            Dim categoryText As System.Web.UI.HtmlControls.HtmlInputText
            Dim categoryHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim itemText As System.Web.UI.HtmlControls.HtmlInputText
            Dim itemHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim mrpLessStkHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim taxText As System.Web.UI.HtmlControls.HtmlInputText
            Dim taxHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            ' Opening markup of the panel content: 467 characters from offset 26911, which is the
            ' end of the header template's slice (24931 + 1980).
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26911, 467, True))
            storeText = Me.__BuildControltxtStore()
            __parser.AddParsedSubObject(storeText)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
            storeHidden = Me.__BuildControlhdnStore()
            __parser.AddParsedSubObject(storeHidden)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Category" & vbCrLf & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            categoryText = Me.__BuildControltxtCategory()
            __parser.AddParsedSubObject(categoryText)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
            categoryHidden = Me.__BuildControlhdnCategory()
            __parser.AddParsedSubObject(categoryHidden)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Item" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            itemText = Me.__BuildControltxtItem()
            __parser.AddParsedSubObject(itemText)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
            itemHidden = Me.__BuildControlhdnItem()
            __parser.AddParsedSubObject(itemHidden)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
            mrpLessStkHidden = Me.__BuildControlhdnMRPLessStk()
            __parser.AddParsedSubObject(mrpLessStkHidden)
            ' Resource slice of 264 characters from 27378 (26911 + 467). It runs between the item
            ' cell's hidden fields and the tax box.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27378, 264, True))
            taxText = Me.__BuildControltxtTax()
            __parser.AddParsedSubObject(taxText)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
            taxHidden = Me.__BuildControlhdnTax()
            __parser.AddParsedSubObject(taxHidden)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Revision %</td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            optionSelect = Me.__BuildControlcmdOption()
            __parser.AddParsedSubObject(optionSelect)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
            salesTaxPerHidden = Me.__BuildControlhdnSalesTaxPer()
            __parser.AddParsedSubObject(salesTaxPerHidden)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
            revValText = Me.__BuildControltxtRevVal()
            __parser.AddParsedSubObject(revValText)
            ' The double line break only repeats the source layout inside the literal. It has no
            ' effect on how the page looks.
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            applyButton = Me.__BuildControlbtnApply()
            __parser.AddParsedSubObject(applyButton)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & vbCrLf & "                                    "))
            resetButton = Me.__BuildControlbtnReset()
            __parser.AddParsedSubObject(resetButton)
            ' Resource slice of 307 characters from 27642 (27378 + 264). It sits between the reset
            ' button and the repeater.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27642, 307, True))
            ' The repeater is appended before hdnDecimalRound, but that order does not matter for
            ' binding. Binding runs after this whole template has been built, by which time the
            ' page field hdnDecimalRound is set.
            rateRepeater = Me.__BuildControlrptRateEditing()
            __parser.AddParsedSubObject(rateRepeater)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    "))
            decimalRoundHidden = Me.__BuildControlhdnDecimalRound()
            __parser.AddParsedSubObject(decimalRoundHidden)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
            marginValueHidden = Me.__BuildControlhdnMarginValue()
            __parser.AddParsedSubObject(marginValueHidden)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
            logReasonHidden = Me.__BuildControlhdnlogreasonparam()
            __parser.AddParsedSubObject(logReasonHidden)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
            itemDetailsButton = Me.__BuildControlbtnItemDetails()
            __parser.AddParsedSubObject(itemDetailsButton)
            ' Resource slice of 457 characters from 27949 (27642 + 307). It comes before the save,
            ' cancel and close buttons.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27949, 457, True))
            saveButton = Me.__BuildControlbtSave()
            __parser.AddParsedSubObject(saveButton)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
            cancelButton = Me.__BuildControlbtnCancel()
            __parser.AddParsedSubObject(cancelButton)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
            closeButton = Me.__BuildControlbtnClose()
            __parser.AddParsedSubObject(closeButton)
            ' Closes the container that the bottom buttons sit in. This literal is the last child
            ' of the panel content.
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' Update panel stored in UpdatePanel1. Its content template is __BuildControl__control9,
        ''' so nearly all inputs on the page live inside it and are refreshed together on an
        ''' asynchronous postback.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlUpdatePanel1() As System.Web.UI.UpdatePanel
            Dim __ctrl As System.Web.UI.UpdatePanel
            __ctrl = New System.Web.UI.UpdatePanel()
            Me.UpdatePanel1 = __ctrl
            __ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control9))
            __ctrl.ID = "UpdatePanel1"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Form stored in form1, with browser autocomplete turned off. Its children are, in order,
        ''' the script manager, the progress control, a resource slice and the update panel.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControlform1() As System.Web.UI.HtmlControls.HtmlForm
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlForm
            __ctrl = New System.Web.UI.HtmlControls.HtmlForm()
            Me.form1 = __ctrl
            __ctrl.ID = "form1"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
            Dim scriptManager As System.Web.UI.ScriptManager
            Dim loadMessage As System.Web.UI.UpdateProgress
            Dim updatePanel As System.Web.UI.UpdatePanel
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        "))
            ' The script manager is added before the progress control and the update panel because
            ' both need a script manager that appears earlier on the page.
            scriptManager = Me.__BuildControlScriptManager1()
            __parser.AddParsedSubObject(scriptManager)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        "))
            loadMessage = Me.__BuildControldivLoadMessage()
            __parser.AddParsedSubObject(loadMessage)
            ' Resource slice of 464 characters from 28406 (27949 + 457). The slices used in this
            ' class lie end to end from offset 0 up to 28870, so changing the resource's text
            ' means every offset and length here must change with it.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(28406, 464, True))
            updatePanel = Me.__BuildControlUpdatePanel1()
            __parser.AddParsedSubObject(updatePanel)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the whole page as children of __ctrl: the doctype and html opening, the head, the
        ''' body opening and error container, the form, and the closing tags. The order of these
        ''' calls is the order of the rendered document.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub __BuildControlTree(ByVal __ctrl As indent_outlettaxrateediting_aspx)
            ' InitializeCulture runs before any control is created. So any culture the page sets
            ' there is already in effect for the rest of the request, including the
            ' current-culture conversions in the binding handlers.
            Me.InitializeCulture()
            Dim head As System.Web.UI.HtmlControls.HtmlHead
            Dim form As System.Web.UI.HtmlControls.HtmlForm
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            ' The doctype and html opening are a plain literal, so they are written exactly as
            ' they appear here and no server code touches them.
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = Me.__BuildControl__control2()
            __parser.AddParsedSubObject(head)
            ' divErrorMessage is placed in the body before the form, so it is outside the update
            ' panel and is not replaced by an asynchronous panel refresh.
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "<body>" & vbCrLf & "    <div id=""divErrorMessage"">" & vbCrLf & "    </div>" & vbCrLf & "    "))
            form = Me.__BuildControlform1()
            __parser.AddParsedSubObject(form)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' Order matters here. The string resource pointer must be set before __BuildControlTree,
        ''' because every resource slice is read from it while the tree is built. The file
        ''' dependencies are attached after the tree, and request validation is turned on last.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(indent_outlettaxrateediting_aspx.__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(indent_outlettaxrateediting_aspx.__fileDependencies)
            ' Turns on validation of the request's collections. Reading form, query or cookie
            ' values that hold markup-like input then throws instead of returning the value.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns a fixed value rather than computing one. The framework uses it to identify this
        ''' page type when checking state posted back, so changing it makes state that clients
        ''' already hold fail that check.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1962374403
        End Function

        ''' <summary>
        ''' Passes the request straight to the base page, which runs the page life cycle that calls
        ''' FrameworkInitialize and the builders above.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
