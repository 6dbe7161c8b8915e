Imports Pelravia.Bank.SessionHelper
Imports Pelravia.WebLibrary
Imports Pelravia.UserControls
Imports Pelravia.UserControls.MessageBox

Imports System
Imports System.Data
Imports System.Drawing
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls
Imports MelleLio.WsHelpDesk.Proxy

Imports System.Linq
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl

Imports System.ServiceModel
Partial Class PositivePayEntry
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Registers a positive pay cheque against an account the user picks from a grid of their
    ''' accounts. The list is read from the session DataSet "HelpDesk_AccountList", narrowed to
    ''' AccountTypeCode 78, 79 or 82, and bound with the first row preselected. checked_changed runs
    ''' on every load: it stores the selected row's account id and OrgElementId in ViewState and
    ''' shows that account's number. On submit the cheque fields are checked, joined into a
    ''' pipe-separated parameter string with the ViewState ids, and sent through
    ''' RequestClient.RegisterPositivePay, where a result of "1" means success.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The grid is bound only on the first request; on postbacks it is rebuilt from view state,
        ' so the radio button the user posted back keeps its checked state.
        If Not IsPostBack Then
            Try
                BindAccountGrid()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        End If
        ' Runs on postbacks too, and Load fires before control events such as uxSubmit_Click, so
        ' ViewState already holds the current selection when submit reads it.
        checked_changed()
    End Sub
    Public Sub BindAccountGrid()
        uxHelpDeskMV.SetActiveView(uxAccountDetailsGridView)
        Dim dsAccounts As DataSet
        ' Copy keeps the Clear and Merge below from changing the session DataSet, which
        ' checked_changed later searches in full.
        dsAccounts = CType(Session("HelpDesk_AccountList"), DataSet).Copy()
        ' If the Account table has no rows, nothing is bound and no message is shown.
        If dsAccounts.Tables("Account").Rows.Count > 0 Then
            If dsAccounts.Tables("Account").Select("AccountTypeCode IN (78,79,82) ").Length > 0 Then
                Dim dtacc1 As System.Data.DataTable
                dtacc1 = dsAccounts.Tables("Account").Select("AccountTypeCode IN (78,79,82) ").CopyToDataTable()
                ' Clear followed by Merge keeps the table's name and schema but leaves only the
                ' filtered rows, so the grid still binds to the "Account" table.
                dsAccounts.Tables("Account").Clear()
                dsAccounts.Tables("Account").Merge(dtacc1)
                dtacc1.Dispose()
                uxaccountdetailsGV.DataSource = dsAccounts.Tables("Account")
                uxaccountdetailsGV.DataBind()
                Dim Uxselectrdo1 As RadioButton
                ' Preselects the first row on the current page so that checked_changed always
                ' finds a selection after binding.
                Uxselectrdo1 = CType(uxaccountdetailsGV.Rows(0).Cells(0).FindControl("uxselectrdo"), RadioButton)
                Uxselectrdo1.Checked = True
            Else
                uxaccountdetailsGV.DataSource = Nothing
                uxaccountdetailsGV.DataBind()
                MessageBox.Show("SB/CA/CC type of accounts required for Stop Payment Request.")
            End If
        End If
    End Sub

    Protected Sub uxaccountdetailsGV_Pageindexchanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles uxaccountdetailsGV.PageIndexChanging
        Try
            ' PageIndex must be set before rebinding, or DataBind would render the old page.
            uxaccountdetailsGV.PageIndex = e.NewPageIndex
            BindAccountGrid()
            checked_changed()
        Catch ex As Exception
            MessageBox.Show(ex.Message, MessageBox.eMessageType.Error)
        End Try
    End Sub
    Public Sub Clear()

        PageHelper.ResetControls(eControlState.Clear, uxChequeNumber, uxChequeAmount, uxPayeeName)

        ' The cheque date is reset to today's date rather than left blank.
        uxChequeDate.Text = Now.Date
    End Sub
    Private Sub uxaccountdetailsGV_RowEditing(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewEditEventArgs) Handles uxaccountdetailsGV.RowEditing

        ' Row editing is used as a toggle for the balance link. A positive balance is shown with "
        ' Cr " and zero or a negative balance with " Dr ". For example, "-1250.5" is shown as
        ' "1250.50 Dr ".
        If CType(uxaccountdetailsGV.Rows(e.NewEditIndex).FindControl("uxShowBalance"), LinkButton).Text = "Show Balance" Then
            Dim strBalance As String = CType(uxaccountdetailsGV.Rows(e.NewEditIndex).FindControl("hdBalance"), HiddenField).Value

            CType(uxaccountdetailsGV.Rows(e.NewEditIndex).FindControl("uxShowBalance"), LinkButton).Text = _
                Math.Abs(CDbl(strBalance)).ToString("F2") + IIf(CDbl(strBalance) > 0, " Cr ", " Dr ")
            CType(uxaccountdetailsGV.Rows(e.NewEditIndex).FindControl("uxShowBalance"), LinkButton).ForeColor = Drawing.Color.Navy
            CType(uxaccountdetailsGV.Rows(e.NewEditIndex).FindControl("uxHideBalance"), LinkButton).Visible = True
        Else
            CType(uxaccountdetailsGV.Rows(e.NewEditIndex).FindControl("uxHideBalance"), LinkButton).Visible = False
            CType(uxaccountdetailsGV.Rows(e.NewEditIndex).FindControl("uxShowBalance"), LinkButton).Text = "Show Balance"

        End If

    End Sub
    Public Sub checked_changed()
        Try

            Dim rowindex As Integer
            Dim hfaccountid As HiddenField
            Dim radioselect As RadioButton
            Dim orgID As Integer
            For rowindex = 0 To uxaccountdetailsGV.Rows.Count - 1

                radioselect = CType(uxaccountdetailsGV.Rows(rowindex).Cells(0).FindControl("uxselectrdo"), RadioButton)
                hfaccountid = CType(uxaccountdetailsGV.Rows(rowindex).Cells(0).FindControl("hidgridaccountId"), HiddenField)
                ' Requires OrgElementId among the grid's DataKeyNames. A missing or non-numeric
                ' value throws and ends up at the redirect below.
                orgID = Convert.ToInt32(uxaccountdetailsGV.DataKeys(rowindex)("OrgElementId"))


                ' StateBag.Add overwrites an existing key, so if more than one row were checked,
                ' the last checked row's ids would be kept.
                If radioselect.Checked Then

                    Dim dsAccounts As DataSet
                    dsAccounts = CType(Session("HelpDesk_AccountList"), DataSet)

                    For Each dr As DataRow In dsAccounts.Tables("account").Rows

                        ' Both sides are compared as integers, so the hidden field must hold a
                        ' number.
                        If CInt(dr("accountid")) = CInt(hfaccountid.Value) Then
                            uxAccountNumberForDisplay.Text = dr("AccountNumberWithHead")

                        End If

                    Next

                    ViewState.Add("accountId", hfaccountid.Value)
                    ViewState.Add("orgid", orgID)

                End If
            Next

            ' This only disables the button. An account id stored by an earlier request keeps it
            ' enabled.
            If ViewState("accountId") Is Nothing Then
                uxSubmit.Enabled = False
            End If


        Catch ex As Exception
            ' Any failure in the selection logic sends the user to the error page and ends the
            ' response.
            Response.Redirect("~/Error.aspx?id=" & Server.UrlEncode("Error from -> pr_hd_getAccountDetails"), True)
        End Try

    End Sub


    Protected Sub uxCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxCancel.Click

        MessageBox.DisplayNone()
        Clear()


    End Sub

    Protected Sub uxSubmit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxSubmit.Click

        Try
            ' Fields are checked in order: number, amount, then payee. Only the first empty one is
            ' reported and focused. The cheque date is not checked here.
            If uxChequeNumber.Text = String.Empty Then
                MessageBox.Show("Enter Cheque Number")
                uxChequeNumber.Focus()
                Exit Sub
            End If
            If uxChequeAmount.Text = String.Empty Then
                MessageBox.Show("Enter Cheque Amount")
                uxChequeAmount.Focus()
                Exit Sub
            End If
            If uxPayeeName.Text = String.Empty Then
                MessageBox.Show("Enter Payee Name")
                uxPayeeName.Focus()
                Exit Sub
            End If
            ' The pipe is the field separator in GenerateXMLForValidation, so a value containing
            ' one would break the parameter string.
            If New String() {uxChequeNumber.Text, uxChequeDate.Text, uxChequeAmount.Text, uxPayeeName.Text}.Any(Function(s) s IsNot Nothing AndAlso s.Contains("|")) Then
                MessageBox.Show("Cheque details cannot contain the | character")
                Exit Sub
            End If


            Dim positivepayproxy As New RequestClient

            Dim result As String = positivepayproxy.RegisterPositivePay(GenerateXMLForValidation().ToString)

            ' Any result other than "1" is treated as a message and shown to the user as is.
            If result = "1" Then
                Clear()
                ' Rebinding reselects the first row, and checked_changed then refreshes the
                ' ViewState ids.
                BindAccountGrid()
                checked_changed()
                MessageBox.Show("Positive Pay Registered successfully")
            Else
                MessageBox.Show(result)
            End If
            positivepayproxy.Close()


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub


    Private Function GenerateXMLForValidation() As StringBuilder
        Try
            Dim strSb As New StringBuilder

            ' Both ids come from ViewState set by checked_changed. If no row was selected they are
            ' Nothing and format as empty text.
            strSb.AppendFormat("@p_AccountId : {0} |", ViewState("accountId"))
            strSb.AppendFormat("@p_LoginOrgElementId : {0} |", ViewState("orgid"))
            strSb.AppendFormat("@p_EntryDate : {0} |", Date.Now.ToShortDateString)
            strSb.AppendFormat("@p_ChequeNo : {0} |", uxChequeNumber.Text)
            strSb.AppendFormat("@p_ChequeDate : {0} |", uxChequeDate.Text)
            strSb.AppendFormat("@p_ChequeAmount : {0} |", uxChequeAmount.Text)
            strSb.AppendFormat("@p_PayeeName : {0} |", uxPayeeName.Text)
            ' Channel 3 and Mode 0 are fixed values, not inputs from the page.
            strSb.AppendFormat("@p_Channel : {0} |", 3)
            strSb.AppendFormat("@p_userId : {0} |", LoggedInClientId)
            strSb.AppendFormat("@p_Mode : {0} |", 0)
            strSb.AppendFormat("@error : {0} ", String.Empty)

            Return strSb

        Catch ex As Exception
            Throw ex

        End Try

    End Function

End Class
