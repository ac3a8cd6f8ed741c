' Provides a search screen that filters invoice records by posting period, invoice number, invoice
' date range, customer, supplier and currency, then lists the matches in GridSearch. It also opens
' the shared frmEntry form, either blank for a new record or loaded with the double-clicked row.
' Both forms coordinate through shared variables: stateEntry decides whether frmEntry may be
' replaced or the search form closed, DNCNUmber carries the chosen invoice number, and
' validateForm switches the combo Validated checks on. Loading the form records the user's session
' in SYS_LogUser_Detail, and closing it stamps the exit time.
Imports System.Windows.Forms.DataGridView
Imports System.Windows.Forms.DataGridViewColumn
Imports System.Reflection


Public Class frmSearch

    ''' <summary>
    ''' Sets both state variables to search mode before anything else, because the close and
    ''' double-click handlers treat any other stateEntry as an unsaved entry. validateForm starts
    ''' False, so the combo Validated handlers skip their checks until the user first tabs out of a
    ''' combo.
    ''' </summary>
    Private Sub frmSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        stateEntry = stateSearch
        stateList = stateEntry

        ' The program ID is the executing assembly's name, the same key FormClosing uses to stamp
        ' ExitTimestamp. A first login inserts a log row, and later logins update the existing
        ' one.
        If Not mst.checkExistSysLogUSerDetail(strUserLogin.Trim, Assembly.GetExecutingAssembly.GetName.Name) Then
            mst.insertLogUserDetail(strUserLogin.Trim, Assembly.GetExecutingAssembly.GetName.Name)
        Else
            mst.updateLogUserDetail(strUserLogin.Trim, Assembly.GetExecutingAssembly.GetName.Name)
        End If

        Timer1.Start()
        lblUserName.Text = ac03.getUsername(strUserLogin)

        ComboBoxBinding()
        btnFlag(Me)
        ' Clears the four filter combos after binding, so the first search is not narrowed by
        ' whichever item binding selected.
        CbPostPeriod.SelectedValue = ""
        CbCustomer.SelectedValue = ""
        CbSupplier.SelectedValue = ""
        CbCurrency.SelectedValue = ""

        validateForm = False
    End Sub

    Private Sub ComboBoxBinding()
        '-----------
        'combo post period
        CbPostPeriod.DataSource = mst.GetMstPeriod(Assembly.GetExecutingAssembly.GetName.Name)
        ' Only the post-period list is checked for Nothing before its members are set. The other
        ' three lists are bound unconditionally.
        If Not IsNothing(CbPostPeriod.DataSource) Then
            CbPostPeriod.DisplayMember = "DisplayText"
            CbPostPeriod.ValueMember = "DisplayValue"
        End If

        '-----------------------------------------------
        'combo mst customer
        CbCustomer.DataSource = mst.GetMstCustomer()
        CbCustomer.DisplayMember = "CustomerName"
        CbCustomer.ValueMember = "CustomerCode"

        '-----------------------------------------------
        'combo mst supplier
        CbSupplier.DataSource = mst.GetMstSupplier()
        CbSupplier.DisplayMember = "SupplierName"
        CbSupplier.ValueMember = "SupplierCode"

        '-----------------------------------------------
        'combo MstCurrency
        CbCurrency.DataSource = mst.GetMstCurrency()
        CbCurrency.DisplayMember = "CurrencyName"
        CbCurrency.ValueMember = "CurrencyCode"

    End Sub

    ''' <summary>
    ''' stateEntry and DNCNUmber are set before the open-form check, so a newly shown frmEntry sees
    ''' new-record state with no invoice number.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        stateEntry = stateNew
        DNCNUmber = ""

        If Not (Application.OpenForms().OfType(Of frmEntry).Any) Then
            frmEntry.Show()

        Else

            ' An enabled Save button on an open frmEntry is taken as unsaved work, so the user is
            ' sent back to it with CANCELEDIT rather than having the form cleared.
            If frmEntry.btnSave.Enabled Then

                frmEntry.Activate()
                frmEntry.btnSave.Select()
                ShowMessageBox("CANCELEDIT", "", "")
            Else

                If frmEntry.WindowState = FormWindowState.Minimized Then
                    frmEntry.WindowState = FormWindowState.Normal
                End If
                frmEntry.Activate()

                btnFlag(frmEntry)
                frmEntry.ComboBoxBinding()
                clearFields(frmEntry)
                ' Defaults the invoice year to the two-digit year and the month to the month
                ' number without a leading zero, so month 3 becomes "3", not "03".
                frmEntry.CbInvoYear.SelectedValue = String.Format("{0:yy}", DateTime.Now)
                frmEntry.CbInvoMonth.SelectedValue = DateTime.Now.Month.ToString
                btnState(frmEntry, stateEntry)
                fieldState(frmEntry, stateEntry)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Both pickers write dd/MM/yyyy text, the same format refreshData uses for the grid's date
    ''' column.
    ''' </summary>
    Private Sub DateTimePicker1_CloseUp(sender As Object, e As EventArgs) Handles DateTimePicker1.CloseUp
        TxtInvoiceDateFrom.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker2_CloseUp(sender As Object, e As EventArgs) Handles DateTimePicker2.CloseUp
        TxtInvoiceDateTo.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        lblCurrentTime.Text = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click

        refreshData()


    End Sub


    ''' <summary>
    ''' Each combo passes its SelectedValue, falling back to the typed Text when nothing is
    ''' selected. A code typed but not picked from the list therefore still reaches GetSearchData as
    ''' a filter.
    ''' </summary>
    Public Sub refreshData()

        stateList = stateSearch
        btnFlag(Me)

        Dim dtDNCNSearch As DataTable
        dtDNCNSearch = ac03.GetSearchData(IIf(IsNothing(CbPostPeriod.SelectedValue), CbPostPeriod.Text, CbPostPeriod.SelectedValue), TxtInvoiceNo.Text, TxtInvoiceDateFrom.Text, TxtInvoiceDateTo.Text, IIf(IsNothing(CbCustomer.SelectedValue), CbCustomer.Text, CbCustomer.SelectedValue), IIf(IsNothing(CbSupplier.SelectedValue), CbSupplier.Text, CbSupplier.SelectedValue), IIf(IsNothing(CbCurrency.SelectedValue), CbCurrency.Text, CbCurrency.SelectedValue))

        ' The grid is emptied before the row check, so a search with no results leaves it empty
        ' and shows NOTFOUND.
        GridSearch.Rows.Clear()
        If dtDNCNSearch.Rows.Count > 0 Then

            ' The status column is visible only when strAdminStatus is exactly "Y"; the cell is
            ' still filled for every user.
            If strAdminStatus = "Y" Then
                GridSearch.Columns("colStatus").Visible = True
            Else
                GridSearch.Columns("colStatus").Visible = False
            End If

            ' Rows are added one by one, and after the Clear above, row index iRow lines up with
            ' data row iRow.
            For iRow As Integer = 0 To dtDNCNSearch.Rows.Count - 1
                GridSearch.Rows.Add()
                GridSearch.Rows(iRow).Cells("colPostingPeriod").Value = dtDNCNSearch.Rows(iRow)("PostPer")
                GridSearch.Rows(iRow).Cells("InvoiceNo").Value = dtDNCNSearch.Rows(iRow)("InvoiceNo")
                GridSearch.Rows(iRow).Cells("colInvoiceDate").Value = CDate(dtDNCNSearch.Rows(iRow)("InvoiceDate")).ToString("dd/MM/yyyy")

                If Not IsDBNull(dtDNCNSearch.Rows(iRow)("CustomerCode")) Then
                    If dtDNCNSearch.Rows(iRow)("CustomerCode").ToString.Length > 0 Then
                        GridSearch.Rows(iRow).Cells("Customer").Value = dtDNCNSearch.Rows(iRow)("CustomerCode") + " - " + dtDNCNSearch.Rows(iRow)("CustomerName")
                    End If
                End If
                ' Supplier data goes into the same "Customer" cell and runs after the customer
                ' block. When a row has both codes, the supplier text is what shows.
                If Not IsDBNull(dtDNCNSearch.Rows(iRow)("SupplierrCode")) Then
                    If dtDNCNSearch.Rows(iRow)("SupplierrCode").ToString.Length > 0 Then
                        GridSearch.Rows(iRow).Cells("Customer").Value = dtDNCNSearch.Rows(iRow)("SupplierrCode") + " - " + dtDNCNSearch.Rows(iRow)("SupplierrName")
                    End If
                End If

                GridSearch.Rows(iRow).Cells("Currency").Value = dtDNCNSearch.Rows(iRow)("CurrencyCode") + " - " + dtDNCNSearch.Rows(iRow)("CurrencyName")
                ' Assigned on every row, so after the loop DefaultCurrency holds the last listed
                ' row's currency code.
                DefaultCurrency = dtDNCNSearch.Rows(iRow)("CurrencyCode")

                GridSearch.Rows(iRow).Cells("colAmount").Value = FormattingNoDecimalValue(dtDNCNSearch.Rows(iRow)("InvoiceAmount"), False, False)
                GridSearch.Rows(iRow).Cells("colDiscount").Value = FormattingNoDecimalValue(dtDNCNSearch.Rows(iRow)("Discount"), False, False)
                GridSearch.Rows(iRow).Cells("colVat").Value = FormattingNoDecimalValue(dtDNCNSearch.Rows(iRow)("VAT"), False, False)
                GridSearch.Rows(iRow).Cells("TotalAmount").Value = FormattingNoDecimalValue(dtDNCNSearch.Rows(iRow)("TotalAmount"), False, False)
                ' The status is trimmed first, so "Y " counts as Active; any other value,
                ' including empty, shows Inactive.
                GridSearch.Rows(iRow).Cells("colStatus").Value = IIf(dtDNCNSearch.Rows(iRow)("Status").ToString.Trim = "Y", "Active", "Inactive")

            Next

        Else

            Me.Cursor = Cursors.Default
            ShowMessageBox("NOTFOUND", "", "")
            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Re-applies search-list button flags before anything else, then gives up on an empty grid.
    ''' </summary>
    Private Sub GridSearch_DoubleClick(sender As Object, e As EventArgs) Handles GridSearch.DoubleClick

        stateList = stateSearch
        btnFlag(Me)

        If GridSearch.Rows.Count = 0 Then Exit Sub

        ' In VB, And binds tighter than Or, so this is true in new or edit state, or when Save is
        ' enabled on an open frmEntry.
        If stateEntry = stateNew Or stateEntry = stateEdit Or frmEntry.btnSave.Enabled And Application.OpenForms().OfType(Of frmEntry).Any Then
            frmEntry.Activate()

            frmEntry.btnSave.Focus()
            ShowMessageBox("CANCELEDIT", "", "")

        Else
            ' Only now, so a note being entered or edited keeps its state.
            stateEntry = stateSearch

            frmEntry.GridEntry.Rows.Clear()

            ' The invoice number comes from the current row, not from the mouse position of the
            ' double-click.
            DNCNUmber = GridSearch.CurrentRow.Cells("InvoiceNo").Value

            If Not (Application.OpenForms().OfType(Of frmEntry).Any) Then
                frmEntry.Show()

            Else

                If frmEntry.WindowState = FormWindowState.Minimized Then
                    frmEntry.WindowState = FormWindowState.Normal
                End If

                frmEntry.Activate()
                btnFlag(frmEntry)
            End If

            ' The entry form is cleared and then filled by GetEdit, and its buttons and fields are
            ' set for stateSearch, a view of the loaded record. stateEntry is set to stateSearch
            ' again afterwards, so the search form ends in search state.
            clearFields(frmEntry)
            frmEntry.GetEdit(DNCNUmber)
            btnState(frmEntry, stateEntry)
            fieldState(frmEntry, stateEntry)

            stateEntry = stateSearch
        End If

    End Sub

    Private Sub frmSearch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Closing is blocked while stateEntry is not stateSearch. If the CANCELEDIT message is
        ' missing, the form closes without writing the exit timestamp.
        If Not stateEntry = stateSearch Then

            ' With no CANCELEDIT text, the handler exits without setting e.Cancel, so the form
            ' closes.
            If Not IsNothing(SysMsg.fGetSysMessage("", "", "CANCELEDIT")) Then
                MessageBox.Show(SysMsg.fGetSysMessage("", "", "CANCELEDIT"), SysMsg.fGetmessageType("CANCELEDIT"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Cancels the close and brings frmEntry forward, restoring it from minimized first
                ' so it can be seen.
                e.Cancel = True
                If frmEntry.WindowState = FormWindowState.Minimized Then
                    frmEntry.WindowState = FormWindowState.Normal
                End If
                frmEntry.Activate()
            Else
                Exit Sub
            End If


        Else

            Try

                ' Single quotes in the user ID are doubled before being placed in the SQL text.
                ' The ExitTimestamp IS NULL condition stamps every still-open session for this
                ' user and program, and GETDATE uses the database server's clock.
                Dim strQuery As String = "UPDATE SYS_LogUser_Detail SET ExitTimestamp = GETDATE() WHERE UserID = '" + Replace(strUserLogin, "'", "''") + "' AND ProgramID = '" + Assembly.GetExecutingAssembly.GetName.Name + "' AND ExitTimestamp IS NULL"
                DAL.runExecuteQuery(strQuery)

            Catch ex As Exception

                ' Errors are only displayed; the form still closes.
                MsgBox(ex.Message)

            End Try


        End If

    End Sub


    ''' <summary>
    ''' Enter moves focus through the filters in this order: invoice number, date from, date to,
    ''' supplier, customer, currency, then the Search button. Post period leads to invoice number.
    ''' The combo steps move on only after validateComboBox accepts the entry.
    ''' </summary>
    Private Sub TxtInvoiceNo_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtInvoiceNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtInvoiceDateFrom.Select()
        End If
    End Sub

    Private Sub TxtInvoiceDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtInvoiceDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtInvoiceDateTo.Select()
        End If
    End Sub

    Private Sub TxtInvoiceDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtInvoiceDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            CbSupplier.Select()
        End If
    End Sub

    Private Sub CbCustomer_KeyDown(sender As Object, e As KeyEventArgs) Handles CbCustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbCustomer, "Customer", "Customer") Then
                CbCurrency.Select()
            End If
        End If
    End Sub

    Private Sub CbCurrency_KeyDown(sender As Object, e As KeyEventArgs) Handles CbCurrency.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbCurrency, CbCurrency.Text) Then
                btnSearch.Select()
            End If
        End If
    End Sub

    Private Sub CbPostPeriod_KeyDown(sender As Object, e As KeyEventArgs) Handles CbPostPeriod.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbPostPeriod, CbPostPeriod.Text) Then
                TxtInvoiceNo.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tab is caught in PreviewKeyDown because it changes focus before KeyDown would see it.
    ''' Nothing in this form resets validateForm to False, so after the first Tab these Validated
    ''' checks run on every later focus loss.
    ''' </summary>
    Private Sub CbPostPeriod_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbPostPeriod.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            validateForm = True
        End If
    End Sub

    Private Sub CbPostPeriod_Validated(sender As Object, e As EventArgs) Handles CbPostPeriod.Validated
        If validateForm Then
            ' A valid period moves on to the invoice number, and an invalid one puts focus back on
            ' the combo.
            If validateComboBox(CbPostPeriod, CbPostPeriod.Text) Then
                TxtInvoiceNo.Select()
            Else
                CbPostPeriod.Select()
            End If
        End If
    End Sub

    Private Sub CbCustomer_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbCustomer.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            validateForm = True
        End If
    End Sub

    Private Sub CbCustomer_Validated(sender As Object, e As EventArgs) Handles CbCustomer.Validated
        If validateForm Then
            If Not validateComboBox(CbCustomer, "Customer", "Customer") Then
                CbCustomer.Select()
            End If
        End If
    End Sub

    Private Sub CbCurrency_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbCurrency.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            validateForm = True
        End If
    End Sub

    Private Sub CbCurrency_Validated(sender As Object, e As EventArgs) Handles CbCurrency.Validated
        If validateForm Then
            If Not validateComboBox(CbCurrency, CbCurrency.Text) Then
                CbCurrency.Select()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Dates are checked on every focus loss, with no validateForm gate, and a failed check returns
    ''' focus to the box.
    ''' </summary>
    Private Sub TxtInvoiceDateFrom_Validated(sender As Object, e As EventArgs) Handles TxtInvoiceDateFrom.Validated
        If Not validateDateFormat(TxtInvoiceDateFrom, "Invoice Date From") Then
            TxtInvoiceDateFrom.Select()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub TxtInvoiceDateTo_Validated(sender As Object, e As EventArgs) Handles TxtInvoiceDateTo.Validated
        If Not validateDateFormat(TxtInvoiceDateTo, "Invoice Date To") Then
            TxtInvoiceDateTo.Select()
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Reloads the customer list each time it drops down. Rebinding loses the selection, so the old
    ''' SelectedValue is saved first and restored afterwards, or "" when nothing was selected.
    ''' </summary>
    Private Sub CbCustomer_DropDown(sender As Object, e As EventArgs) Handles CbCustomer.DropDown
        Dim strTmp As String = ""
        If Not IsNothing(CbCustomer.SelectedValue) Then
            strTmp = CbCustomer.SelectedValue
        End If

        CbCustomer.DataSource = mst.GetMstCustomer()
        CbCustomer.DisplayMember = "CustomerName"
        CbCustomer.ValueMember = "CustomerCode"
        CbCustomer.SelectedValue = strTmp


    End Sub

    ''' <summary>
    ''' Reloads the supplier list on drop-down in the same way, saving the selection before
    ''' rebinding and restoring it afterwards.
    ''' </summary>
    Private Sub CbSupplier_DropDown(sender As Object, e As EventArgs) Handles CbSupplier.DropDown
        Dim strTmp As String = ""
        If Not IsNothing(CbSupplier.SelectedValue) Then
            strTmp = CbSupplier.SelectedValue
        End If

        CbSupplier.DataSource = mst.GetMstSupplier()
        CbSupplier.DisplayMember = "SupplierName"
        CbSupplier.ValueMember = "SupplierCode"
        CbSupplier.SelectedValue = strTmp
    End Sub

    Private Sub CbSupplier_KeyDown(sender As Object, e As KeyEventArgs) Handles CbSupplier.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbSupplier, "Supplier", "Supplier") Then
                CbCustomer.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Supplier is checked whenever its text is not blank, with no validateForm gate, so an empty
    ''' supplier filter is always accepted.
    ''' </summary>
    Private Sub CbSupplier_Validated(sender As Object, e As EventArgs) Handles CbSupplier.Validated
        If CbSupplier.Text.Trim <> "" Then
            If Not validateComboBox(CbSupplier, "Supplier", "Supplier") Then
                CbSupplier.Select()
            End If
        End If
    End Sub
End Class
