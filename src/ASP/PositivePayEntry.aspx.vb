' Builds the controls and markup for a page that lists accounts in a paged grid, and a cheque
' entry form with Submit and Cancel buttons below it. Each grid row has a selector radio button
' and show/hide balance links; the form takes a cheque number, date, amount and payee. The
' constructor loads the shared string resource and file dependency list once. FrameworkInitialize
' then sets the master page and theme and registers a content template. That template's builder
' creates the controls in a fixed order, and its render delegate writes them between stored markup
' slices in that same order. Inside each grid row, hidden fields are filled from the row's
' AccountId and Balance when the grid is data-bound.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP

    ''' <summary>
    ''' Page class for PositivePayEntry.aspx, derived from PositivePayEntry. Every control field
    ''' assigned below (uxaccountdetailsGV, uxChequeNumber, tr3, uxSubmit and the rest) and the
    ''' paging handler are members of that base class. Implementing IRequiresSessionState gives each
    ''' request read/write access to session state.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class positivepayentry_aspx
        Inherits Global.PositivePayEntry
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Set by the first instance once it has filled the two shared fields below, so later
        ''' instances skip re-reading the resource and rebuilding the dependency list.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Holds the page's static markup chunks. FrameworkInitialize points the page at it, and
        ''' __RenderContent1 writes slices of it by offset and length.
        ''' </summary>
        Private Shared __stringResource As Object

        ''' <summary>
        ''' Wrapped list of the ten files this page depends on. It is built once in the constructor
        ''' and registered again on every request in FrameworkInitialize, so ASP.NET can notice when
        ''' any of them changes.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            ' Set first, before any resource or dependency work, so the page knows its own
            ' app-relative location.
            Me.AppRelativeVirtualPath = "~/PositivePayEntry.aspx"
            ' Only the first instance enters this block; the flag is set last, after both shared
            ' fields hold values.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' dependencies(9) declares indices 0 through 9, i.e. ten slots, one per assignment
                ' below. Adding a file means raising this bound, or the extra assignment throws
                ' IndexOutOfRangeException.
                Dim dependencies(9) As String
                dependencies(0) = "~/PositivePayEntry.aspx"
                dependencies(1) = "~/UserControls/VerticalMenu.ascx"
                dependencies(2) = "~/HelpDesk.master"
                dependencies(3) = "~/UserControls/HorizontalMenu.ascx"
                dependencies(4) = "~/UserControls/HorizontalMenu.ascx.vb"
                dependencies(5) = "~/UserControls/VerticalMenu.ascx.vb"
                dependencies(6) = "~/UserControls/PELRAVIADatePicker.ascx.vb"
                dependencies(7) = "~/PositivePayEntry.aspx.vb"
                dependencies(8) = "~/UserControls/PelraviaDatePicker.ascx"
                dependencies(9) = "~/HelpDesk.master.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' This sits outside the once-only guard, so the script timeout (in seconds, per
            ' HttpServerUtility.ScriptTimeout) is set again on every construction, that is, on
            ' every request for the page.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off automatic wiring of Page_Load-style methods by name. Page
        ''' lifecycle handlers therefore run only if they are attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds the per-row selector radio button. Each grid row is its own naming container and
        ''' no GroupName is set, so each row's radio gets its own name. The browser therefore does
        ''' not clear the others when one is chosen; the onclick script receives the clicked button
        ''' instead.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control5() As RadioButton
            Dim selectRadio As RadioButton = New RadioButton()
            selectRadio.TemplateControl = Me
            selectRadio.ApplyStyleSheetSkin(Me)
            selectRadio.ID = "uxselectrdo"
            ' Besides running RadioCheck in the browser, a click also posts the page back, so
            ' server code can react to the selected row.
            selectRadio.AutoPostBack = True
            ' Goes through IAttributeAccessor, so this becomes a plain HTML attribute on the
            ' rendered input rather than a control property.
            CType(selectRadio, IAttributeAccessor).SetAttribute("AllowSorting", "True")
            CType(selectRadio, IAttributeAccessor).SetAttribute("onclick", "RadioCheck(this); ")
            Return selectRadio
        End Function

        ''' <summary>
        ''' Builds the per-row hidden field that carries the row's AccountId to the client and back
        ''' on postback. Its value is filled by the DataBinding handler attached here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control6() As HiddenField
            Dim accountIdField As HiddenField = New HiddenField()
            accountIdField.TemplateControl = Me
            accountIdField.ID = "hidgridaccountId"
            AddHandler accountIdField.DataBinding, AddressOf Me.__DataBinding__control6
            Return accountIdField
        End Function

        ''' <summary>
        ''' Runs once per grid row when the grid data-binds. Container is cast from the binding
        ''' container but not read; the value comes from Me.Eval.
        ''' </summary>
        Public Sub __DataBinding__control6(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As IDataItemContainer
            Dim target As HiddenField = CType(sender, HiddenField)
            Container = CType(target.BindingContainer, IDataItemContainer)
            ' TemplateControl.Eval looks up "AccountId" on the data item currently being bound and
            ' throws if there is no data-binding context. For example, a row whose AccountId is 42
            ' gives Value "42"; a DBNull or Nothing item value gives an empty string.
            target.Value = System.Convert.ToString(Me.Eval("AccountId"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Item template body for the selector column, run once per row. It adds a whitespace
        ''' literal, the radio, a literal, the AccountId hidden field and a closing literal, so each
        ''' row's cell holds five controls in that order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control4(ByVal __ctrl As Control)
            Dim selectRadio As RadioButton
            Dim accountIdField As HiddenField
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            selectRadio = Me.__BuildControl__control5()
            parser.AddParsedSubObject(selectRadio)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            accountIdField = Me.__BuildControl__control6()
            parser.AddParsedSubObject(accountIdField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        ''' <summary>
        ''' Header style for the selector column; the same left alignment and CssClass are repeated
        ''' by the other header-style builders below.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control7(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = ".meta1coin-th"
        End Sub

        ''' <summary>
        ''' Selector column, index 0 in the grid. It has no header text, only the styled header
        ''' cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control3() As TemplateField
            Dim selectField As TemplateField = New TemplateField()
            ' Wraps __BuildControl__control4 as a bindable template, so the grid calls it once per
            ' row. No two-way extraction method is passed (Nothing), so values are not pulled back
            ' out of the template automatically.
            selectField.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control4), Nothing)
            Me.__BuildControl__control7(selectField.HeaderStyle)
            Return selectField
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control9(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = ".meta1coin-th"
        End Sub

        ''' <summary>
        ''' Item-cell style used only by the account number column; the other bound columns leave
        ''' item alignment at its default.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control10(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        ''' <summary>
        ''' Account number column, index 1. It displays the FullAccountNumber field of each data
        ''' item as text, with left-aligned header and cells.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control8() As BoundField
            Dim accountNumberField As BoundField = New BoundField()
            accountNumberField.HeaderText = "Account Number"
            accountNumberField.DataField = "FullAccountNumber"
            Me.__BuildControl__control9(accountNumberField.HeaderStyle)
            Me.__BuildControl__control10(accountNumberField.ItemStyle)
            Return accountNumberField
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control12(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = ".meta1coin-th"
        End Sub

        ''' <summary>
        ''' Account type column, index 2, bound to AccountType; only its header is styled.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control11() As BoundField
            Dim accountTypeField As BoundField = New BoundField()
            accountTypeField.HeaderText = "Account Type"
            accountTypeField.DataField = "AccountType"
            Me.__BuildControl__control12(accountTypeField.HeaderStyle)
            Return accountTypeField
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control14(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = ".meta1coin-th"
        End Sub

        ''' <summary>
        ''' Branch name column, index 3, bound to BranchName.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control13() As BoundField
            Dim branchNameField As BoundField = New BoundField()
            branchNameField.HeaderText = "Branch Name"
            branchNameField.DataField = "BranchName"
            Me.__BuildControl__control14(branchNameField.HeaderStyle)
            Return branchNameField
        End Function

        ''' <summary>
        ''' "Show Balance" link inside each row's balance cell. It has no handler of its own; the
        ''' click goes to the grid as a command.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control17() As LinkButton
            Dim showBalance As LinkButton = New LinkButton()
            showBalance.TemplateControl = Me
            showBalance.ApplyStyleSheetSkin(Me)
            showBalance.ID = "uxShowBalance"
            ' Set through IAttributeAccessor, so this renders as an HTML attribute; LinkButton
            ' posts back on click regardless.
            CType(showBalance, IAttributeAccessor).SetAttribute("AutoPostBack", "true")
            showBalance.Text = "Show Balance"
            ' Command name "Edit" makes a click inside the GridView raise the grid's RowCommand
            ' and RowEditing events rather than a button Click. The hide link uses the same name,
            ' so the command name alone cannot tell the two links apart.
            showBalance.CommandName = "Edit"
            ' No validation runs on this postback, so the required cheque fields do not block
            ' showing a balance.
            showBalance.CausesValidation = False
            Return showBalance
        End Function

        ''' <summary>
        ''' Hidden field holding the row's Balance, filled during data binding like the AccountId
        ''' field.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control18() As HiddenField
            Dim balanceField As HiddenField = New HiddenField()
            balanceField.TemplateControl = Me
            balanceField.ID = "hdBalance"
            AddHandler balanceField.DataBinding, AddressOf Me.__DataBinding__control18
            Return balanceField
        End Function

        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As IDataItemContainer
            Dim target As HiddenField = CType(sender, HiddenField)
            Container = CType(target.BindingContainer, IDataItemContainer)
            ' Same lookup as __DataBinding__control18's AccountId twin: Balance is converted with
            ' the current culture. For example, 1234.5 becomes "1234.5" under en-US and "1234,5"
            ' under de-DE, and whatever reads this value back must parse it the same way.
            target.Value = System.Convert.ToString(Me.Eval("Balance"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' "Hide Balance" link, created hidden; code must set Visible to True before the browser
        ''' ever sees it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control19() As LinkButton
            Dim hideBalance As LinkButton = New LinkButton()
            hideBalance.TemplateControl = Me
            hideBalance.ApplyStyleSheetSkin(Me)
            hideBalance.ID = "uxHideBalance"
            CType(hideBalance, IAttributeAccessor).SetAttribute("AutoPostBack", "true")
            hideBalance.Text = "Hide Balance"
            hideBalance.CommandName = "Edit"
            ' With Visible False the link is not rendered at all. Only the show link appears in
            ' each row until server code swaps their visibility.
            hideBalance.Visible = False
            hideBalance.CausesValidation = False
            Return hideBalance
        End Function

        ''' <summary>
        ''' Balance cell template, run per row. It adds literal, show link, literal, Balance hidden
        ''' field, literal, hide link and literal, seven controls in that order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control16(ByVal __ctrl As Control)
            Dim showBalance As LinkButton
            Dim balanceField As HiddenField
            Dim hideBalance As LinkButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            showBalance = Me.__BuildControl__control17()
            parser.AddParsedSubObject(showBalance)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            balanceField = Me.__BuildControl__control18()
            parser.AddParsedSubObject(balanceField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            hideBalance = Me.__BuildControl__control19()
            parser.AddParsedSubObject(hideBalance)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control20(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = ".meta1coin-th"
        End Sub

        ''' <summary>
        ''' Balance column, index 4. It has header text but no data field; its content comes only
        ''' from the template above.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control15() As TemplateField
            Dim balanceColumn As TemplateField = New TemplateField()
            balanceColumn.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control16), Nothing)
            balanceColumn.HeaderText = "Balance"
            Me.__BuildControl__control20(balanceColumn.HeaderStyle)
            Return balanceColumn
        End Function

        ''' <summary>
        ''' Column order defines the grid's cell indexes: 0 selector, 1 account number, 2 account
        ''' type, 3 branch name, 4 balance. Code that reads Cells(n) or FindControl by column
        ''' depends on this order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control2(ByVal __ctrl As DataControlFieldCollection)
            Dim selectField As TemplateField = Me.__BuildControl__control3()
            __ctrl.Add(selectField)
            Dim accountNumberField As BoundField = Me.__BuildControl__control8()
            __ctrl.Add(accountNumberField)
            Dim accountTypeField As BoundField = Me.__BuildControl__control11()
            __ctrl.Add(accountTypeField)
            Dim branchNameField As BoundField = Me.__BuildControl__control13()
            __ctrl.Add(branchNameField)
            Dim balanceColumn As TemplateField = Me.__BuildControl__control15()
            __ctrl.Add(balanceColumn)
        End Sub

        ''' <summary>
        ''' Builds the account grid and stores it in uxaccountdetailsGV before setting anything
        ''' else. The render method reads its ClientID through that field.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxaccountdetailsGV() As GridView
            Dim grid As GridView = New GridView()
            Me.uxaccountdetailsGV = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "uxaccountdetailsGV"
            grid.Width = New Unit(100.0R, UnitType.Percentage)
            ' Only the five columns defined below are shown; fields in the data source are not
            ' turned into columns.
            grid.AutoGenerateColumns = False
            ' With paging on and five rows per page, 12 accounts give 3 pages: rows 1–5, 6–10 and
            ' 11–12. Changing pages raises PageIndexChanging, which must be handled or GridView
            ' throws.
            grid.PageSize = 5
            grid.AllowPaging = True
            Dim keyNames(0) As String
            ' Each row's data key is its OrgElementId, read back through DataKeys(rowIndex). This
            ' is a different value from the AccountId kept in the row's hidden field.
            keyNames(0) = "OrgElementId"
            grid.DataKeyNames = keyNames
            Me.__BuildControl__control2(grid.Columns)
            ' Attached explicitly because automatic event wiring is off for this page.
            AddHandler grid.PageIndexChanging, AddressOf Me.uxaccountdetailsGV_Pageindexchanging
            Return grid
        End Function

        ''' <summary>
        ''' View panel that holds only the account grid, padded by whitespace literals.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxAccountDetailsGridView() As View
            Dim gridViewPanel As View = New View()
            Me.uxAccountDetailsGridView = gridViewPanel
            gridViewPanel.ID = "uxAccountDetailsGridView"
            Dim grid As GridView
            Dim parser As IParserAccessor = gridViewPanel
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            grid = Me.__BuildControluxaccountdetailsGV()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return gridViewPanel
        End Function

        ''' <summary>
        ''' MultiView holding the single grid view. A MultiView renders only its active view, so
        ''' nothing inside it shows until ActiveViewIndex or SetActiveView selects that view.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxHelpDeskMV() As MultiView
            Dim helpDeskView As MultiView = New MultiView()
            Me.uxHelpDeskMV = helpDeskView
            helpDeskView.TemplateControl = Me
            helpDeskView.ID = "uxHelpDeskMV"
            Dim gridViewPanel As View
            Dim parser As IParserAccessor = helpDeskView
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            gridViewPanel = Me.__BuildControluxAccountDetailsGridView()
            parser.AddParsedSubObject(gridViewPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return helpDeskView
        End Function

        ''' <summary>
        ''' Label for showing an account number; it starts empty, and its text is set elsewhere.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxAccountNumberForDisplay() As Label
            Dim accountNumberLabel As Label = New Label()
            Me.uxAccountNumberForDisplay = accountNumberLabel
            accountNumberLabel.TemplateControl = Me
            accountNumberLabel.ApplyStyleSheetSkin(Me)
            accountNumberLabel.ID = "uxAccountNumberForDisplay"
            Return accountNumberLabel
        End Function

        ''' <summary>
        ''' Hidden field for the selected account's type; no value is set here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxhdAccountType() As HiddenField
            Dim accountTypeField As HiddenField = New HiddenField()
            Me.uxhdAccountType = accountTypeField
            accountTypeField.TemplateControl = Me
            accountTypeField.ID = "uxhdAccountType"
            Return accountTypeField
        End Function

        ''' <summary>
        ''' Label cell with the "Cheque Number" caption and a red asterisk marking the field as
        ''' required.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control22() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Cheque Number:<span style=""color: red"">*</span>" & vbCrLf & "                            "))
            Return cell
        End Function

        ''' <summary>
        ''' Cheque number box. MaxLength 6 renders a maxlength attribute that the browser enforces;
        ''' the server still accepts whatever is posted.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxChequeNumber() As TextBox
            Dim chequeNumberBox As TextBox = New TextBox()
            Me.uxChequeNumber = chequeNumberBox
            chequeNumberBox.ApplyStyleSheetSkin(Me)
            chequeNumberBox.ID = "uxChequeNumber"
            chequeNumberBox.CssClass = "form-control"
            chequeNumberBox.Width = New Unit(200.0R, UnitType.Pixel)
            chequeNumberBox.MaxLength = 6
            ' Calls the script function IsNumberKey on each keypress; returning false from a
            ' keypress handler makes the browser drop that key.
            CType(chequeNumberBox, IAttributeAccessor).SetAttribute("onKeyPress", "return IsNumberKey();")
            Return chequeNumberBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control23() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            Dim chequeNumberBox As TextBox
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            chequeNumberBox = Me.__BuildControluxChequeNumber()
            parser.AddParsedSubObject(chequeNumberBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                             "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control24() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Cheque Date:<span style=""color: red"">*</span>" & vbCrLf & "                            "))
            Return cell
        End Function

        ''' <summary>
        ''' Builds the cheque date picker user control and stores it in uxChequeDate.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxChequeDate() As Global.ASP.usercontrols_tssipldatepicker_ascx
            Dim datePicker As Global.ASP.usercontrols_tssipldatepicker_ascx = New Global.ASP.usercontrols_tssipldatepicker_ascx()
            Me.uxChequeDate = datePicker
            ' A user control created with New must be initialized against its page before use, or
            ' its own markup and child controls are never built.
            datePicker.InitializeAsUserControl(Me.Page)
            datePicker.ID = "uxChequeDate"
            datePicker.Width = 160
            Return datePicker
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control25() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            Dim datePicker As Global.ASP.usercontrols_tssipldatepicker_ascx
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            datePicker = Me.__BuildControluxChequeDate()
            parser.AddParsedSubObject(datePicker)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        ''' <summary>
        ''' First form row: number caption, number box, date caption, date picker, four cells in
        ''' that order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control21(ByVal __ctrl As HtmlTableCellCollection)
            Dim numberLabelCell As HtmlTableCell = Me.__BuildControl__control22()
            __ctrl.Add(numberLabelCell)
            Dim numberCell As HtmlTableCell = Me.__BuildControl__control23()
            __ctrl.Add(numberCell)
            Dim dateLabelCell As HtmlTableCell = Me.__BuildControl__control24()
            __ctrl.Add(dateLabelCell)
            Dim dateCell As HtmlTableCell = Me.__BuildControl__control25()
            __ctrl.Add(dateCell)
        End Sub

        ''' <summary>
        ''' Row tr3 holds the cheque number and date. Its class and inline bold style are written as
        ''' plain HTML attributes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControltr3() As HtmlTableRow
            Dim row As HtmlTableRow = New HtmlTableRow()
            Me.tr3 = row
            row.TemplateControl = Me
            row.ID = "tr3"
            CType(row, IAttributeAccessor).SetAttribute("class", "bg2")
            CType(row, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Me.__BuildControl__control21(row.Cells)
            Return row
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control27() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Cheque Amount:<span style=""color: red"">*</span>" & vbCrLf & "                            "))
            Return cell
        End Function

        ''' <summary>
        ''' Cheque amount box. On each keypress it calls MaskMoney with the key event, and a false
        ''' return cancels the key.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxChequeAmount() As TextBox
            Dim chequeAmountBox As TextBox = New TextBox()
            Me.uxChequeAmount = chequeAmountBox
            chequeAmountBox.ApplyStyleSheetSkin(Me)
            chequeAmountBox.ID = "uxChequeAmount"
            chequeAmountBox.CssClass = "form-control"
            CType(chequeAmountBox, IAttributeAccessor).SetAttribute("onKeyPress", "return MaskMoney(event);")
            chequeAmountBox.Width = New Unit(200.0R, UnitType.Pixel)
            Return chequeAmountBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control28() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            Dim chequeAmountBox As TextBox
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            chequeAmountBox = Me.__BuildControluxChequeAmount()
            parser.AddParsedSubObject(chequeAmountBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control29() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Payee Name:<span style=""color: red"">*</span>" & vbCrLf & "                            "))
            Return cell
        End Function

        ''' <summary>
        ''' Payee name box; it has no length limit or key filter.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxPayeeName() As TextBox
            Dim payeeNameBox As TextBox = New TextBox()
            Me.uxPayeeName = payeeNameBox
            payeeNameBox.ApplyStyleSheetSkin(Me)
            payeeNameBox.ID = "uxPayeeName"
            payeeNameBox.CssClass = "form-control"
            payeeNameBox.Width = New Unit(200.0R, UnitType.Pixel)
            Return payeeNameBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control30() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            Dim payeeNameBox As TextBox
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            payeeNameBox = Me.__BuildControluxPayeeName()
            parser.AddParsedSubObject(payeeNameBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        ''' <summary>
        ''' Second form row: amount caption, amount box, payee caption, payee box.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control26(ByVal __ctrl As HtmlTableCellCollection)
            Dim amountLabelCell As HtmlTableCell = Me.__BuildControl__control27()
            __ctrl.Add(amountLabelCell)
            Dim amountCell As HtmlTableCell = Me.__BuildControl__control28()
            __ctrl.Add(amountCell)
            Dim payeeLabelCell As HtmlTableCell = Me.__BuildControl__control29()
            __ctrl.Add(payeeLabelCell)
            Dim payeeCell As HtmlTableCell = Me.__BuildControl__control30()
            __ctrl.Add(payeeCell)
        End Sub

        ''' <summary>
        ''' Row tr5 holds the amount and payee, styled like tr3.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControltr5() As HtmlTableRow
            Dim row As HtmlTableRow = New HtmlTableRow()
            Me.tr5 = row
            row.TemplateControl = Me
            row.ID = "tr5"
            CType(row, IAttributeAccessor).SetAttribute("class", "bg2")
            CType(row, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Me.__BuildControl__control26(row.Cells)
            Return row
        End Function

        ''' <summary>
        ''' Submit button. CausesValidation is left at its default of True, so any validators on the
        ''' page run before its postback is processed.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxSubmit() As Button
            Dim submitButton As Button = New Button()
            Me.uxSubmit = submitButton
            submitButton.TemplateControl = Me
            submitButton.ApplyStyleSheetSkin(Me)
            submitButton.ID = "uxSubmit"
            submitButton.CssClass = "btn btn-default"
            submitButton.Text = "Submit"
            Return submitButton
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxCancel() As Button
            Dim cancelButton As Button = New Button()
            Me.uxCancel = cancelButton
            cancelButton.TemplateControl = Me
            cancelButton.ApplyStyleSheetSkin(Me)
            cancelButton.ID = "uxCancel"
            cancelButton.CssClass = "btn btn-default"
            cancelButton.Text = "Cancel"
            ' Cancel skips validation, so it posts back even when the required fields are empty.
            cancelButton.CausesValidation = False
            Return cancelButton
        End Function

        ''' <summary>
        ''' Builds the content for the master's CPH_HelpDesk placeholder. The seven controls are
        ''' added with no literals between them, so their indexes are fixed: 0 MultiView, 1 label, 2
        ''' hidden field, 3 tr3, 4 tr5, 5 Submit, 6 Cancel. __RenderContent1 renders them by these
        ''' exact indexes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            Dim helpDeskView As MultiView = Me.__BuildControluxHelpDeskMV()
            Dim accountNumberLabel As Label
            Dim accountTypeField As HiddenField
            Dim chequeRow As HtmlTableRow
            Dim payeeRow As HtmlTableRow
            Dim submitButton As Button
            Dim cancelButton As Button
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(helpDeskView)
            accountNumberLabel = Me.__BuildControluxAccountNumberForDisplay()
            parser.AddParsedSubObject(accountNumberLabel)
            accountTypeField = Me.__BuildControluxhdAccountType()
            parser.AddParsedSubObject(accountTypeField)
            chequeRow = Me.__BuildControltr3()
            parser.AddParsedSubObject(chequeRow)
            payeeRow = Me.__BuildControltr5()
            parser.AddParsedSubObject(payeeRow)
            submitButton = Me.__BuildControluxSubmit()
            parser.AddParsedSubObject(submitButton)
            cancelButton = Me.__BuildControluxCancel()
            parser.AddParsedSubObject(cancelButton)
            ' The render delegate replaces normal child rendering. Static markup is written from
            ' the delegate, and controls appear only where it calls RenderControl.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderContent1))
        End Sub

        ''' <summary>
        ''' Writes the placeholder's HTML. It opens with the RadioCheck script, which looks up the
        ''' grid by its client ID. It then renders the seven child controls in index order between
        ''' markup pieces, some taken from the string resource and some written inline.
        ''' </summary>
        Private Sub __RenderContent1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            __w.Write(vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & "       " & vbCrLf & "        function RadioCheck(rb) {" & vbCrLf & "            var gv = document.getElementById(""")
            ' The grid's ClientID is known only at run time, so it is spliced into the script
            ' between resource slices; it appears twice in total.
            __w.Write(Me.uxaccountdetailsGV.ClientID)
            Me.WriteUTF8ResourceString(__w, 0, 507, True)
            __w.Write(Me.uxaccountdetailsGV.ClientID)
            ' The resource slices are contiguous: 0 for 507 characters ends at 507, 507 for 1241
            ' ends at 1748, and the next slice starts at 1748. Any change to the stored markup
            ' must keep these offsets in step.
            Me.WriteUTF8ResourceString(__w, 507, 1241, True)
            ' Index 0 is the MultiView with the grid, placed after the script and the opening
            ' markup taken from the resource.
            parameterContainer.Controls(0).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 1748, 469, True)
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & "                                ")
            ' Index 2, the account-type hidden field, is written into the same table cell as the
            ' account number label at index 1.
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                        ")
            ' Indexes 3 and 4 are the cheque rows tr3 and tr5; each renders its own tr and td
            ' tags.
            parameterContainer.Controls(3).RenderControl(__w)
            __w.Write(vbCrLf & "                        ")
            parameterContainer.Controls(4).RenderControl(__w)
            __w.Write(vbCrLf & "                       " & vbCrLf & "                        <tr>" & vbCrLf & "                            <td colspan=""4"" style=""text-align: right;"">" & vbCrLf & "                                ")
            ' Indexes 5 and 6, Submit and Cancel, share one right-aligned cell spanning all four
            ' columns.
            parameterContainer.Controls(5).RenderControl(__w)
            __w.Write(vbCrLf & "                                ")
            parameterContainer.Controls(6).RenderControl(__w)
            ' Closes the table, fieldset and wrapping divs, which were opened in the resource
            ' markup.
            __w.Write(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    " & vbCrLf & "                    </table>" & vbCrLf & "                </div>" & vbCrLf & "            </fieldset>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "  " & vbCrLf & vbCrLf)
        End Sub

        ''' <summary>
        ''' Sets the master page, title and theme before any content is built. MasterPageFile and
        ''' Theme can only be set this early in the page lifecycle.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As positivepayentry_aspx)
            __ctrl.MasterPageFile = "~/HelpDesk.master"
            __ctrl.Title = "Positive Pay Registration"
            __ctrl.Theme = "bank_theme1"
            ' Called here so culture settings from the base class apply before the content is
            ' built and before data-binding conversions run.
            Me.InitializeCulture()
            ' The content builder is only registered here. It runs later, when the master page
            ' instantiates its CPH_HelpDesk placeholder.
            Me.AddContentTemplate("CPH_HelpDesk", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
        End Sub

        ''' <summary>
        ''' Entry point where the page builds its control tree for the request. It runs on every
        ''' request after the constructor.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Must come before __BuildControlTree, because the render delegate registered there
            ' reads resource slices by offset.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so form, query and cookie values that look like markup
            ' throw HttpRequestValidationException when they are read.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Fixed hash used by ASP.NET to tie saved view state to this page type.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Function GetTypeHashCode() As Integer
            Return 543144994
        End Function

        ''' <summary>
        ''' Passes the request straight to the base Page implementation, which runs the full page
        ''' lifecycle.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
