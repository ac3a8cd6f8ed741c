Imports System.Data.SqlClient
Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes or marks every selected line. Lines whose header cell is not "+" stay in the grid,
    ''' marked X, tinted and given Stats D; UpdateData later turns that into an UpdateDetail with
    ''' status N. Lines marked "+" leave the grid at once, and when the grid runs empty the currency
    ''' combo opens again.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Dim intRemoveGrid As Integer = 0
        For Each row As DataGridViewRow In GridEntry.SelectedRows

            If row.HeaderCell.Value IsNot "+" Then
                row.HeaderCell.Value = "X"
                row.DefaultCellStyle.BackColor = Color.PaleVioletRed
                row.Cells("Stats").Value = "D"

            Else
                GridEntry.Rows.Remove(row)
                If GridEntry.Rows.Count = 0 Then
                    CbCurrency.Enabled = True
                End If
            End If
            ' Counts the rows handled; a count of zero after the loop means nothing was selected.
            intRemoveGrid = intRemoveGrid + 1

            ' The edit boxes are cleared after each removal so they no longer show a line that is
            ' gone.
            TxtSeqNo.Clear()
            TxtDescription.Clear()
            TxtAmount.Clear()


            GridEntry.ClearSelection()
            ' Runs HitungTotalDetail after each row is handled.
            HitungTotalDetail()


        Next
        If intRemoveGrid = 0 Then
            ShowMessageBox("NODATASELECTED", "", "")
            Return
        End If

    End Sub
    ''' <summary>
    ''' fFreeze returns False while the program is frozen, so the FREEZE message stops the action.
    ''' btnEdit, btnSave and btnDelete start with the same check.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        If Not fFreeze() Then

            ShowMessageBox("FREEZE", "", "")
            Return

        Else
            ' Cleared before btnState, which reads it. With no note loaded, Edit, Delete and
            ' Preview are off.
            DNCNUmber = ""


            stateEntry = stateNew
            btnState(Me, stateEntry)
            fieldState(Me, stateEntry)
            ' Runs after fieldState, which sets only Enabled, so every box starts empty in the
            ' opened layout.
            clearFields(Me)

            ' The year value is two digits ("24" for 2024) and the month has no leading zero
            ' ("5"). SaveHeader pads the month when it builds the number.
            CbInvoYear.SelectedValue = String.Format("{0:yy}", Date.Now)
            CbInvoMonth.SelectedValue = Date.Now.Month.ToString

            CbCustomer.SelectedValue = ""
            CbSupplier.SelectedValue = ""
            ' A new note starts as type Invoice, which SaveData writes as flag I.
            RdInvoice.Checked = True

            TxtPOReturn.Text = ""
            TxtSlsNoReturn.Text = ""


            ' Focus goes to the first header field.
            CbPostPeriod.Select()


        End If

    End Sub
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click

        If Not fFreeze() Then

            ShowMessageBox("FREEZE", "", "")
            Return
        Else
            ' Only the state changes; the loaded note stays on screen. fieldState then opens just
            ' the bank account, the discount and the lines.
            stateEntry = stateEdit
            btnState(Me, stateEntry)
            fieldState(Me, stateEntry)

        End If

    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If Not fFreeze() Then

            ShowMessageBox("FREEZE", "", "")
            Return
        Else
            ' Nothing is written unless every mandatory field passes.
            If validationSubmit() Then

                btnFlag(Me)
                If stateEntry = stateNew Then

                    SaveData()
                    ' transacResult is set by executeMultiQuery, or by SaveData and UpdateData
                    ' themselves when they stop early.
                    If DAL.transacResult Then
                        ShowMessageBox("ADDED", "", "")
                    Else

                        ' SaveData may have set DNCNUmber from its trial run before failing.
                        ' Clearing it keeps btnState from offering Edit, Delete or Preview for a
                        ' number that was never saved. The form stays in new state so the user can
                        ' try again.
                        DNCNUmber = ""
                        btnState(Me, stateEntry)


                        Exit Sub
                    End If
                ElseIf stateEntry = stateEdit Then

                    UpdateData()
                    If DAL.transacResult Then
                        ShowMessageBox("UPDATED", "", "")
                    Else

                        ' Stays in edit state with the user's changes still on screen.
                        btnState(Me, stateEntry)

                        Exit Sub
                    End If
                End If
                ' After a good save, the grid is emptied and GetEdit is called with the note's
                ' number. The form then returns to view state and the search list refreshes.
                GridEntry.Rows.Clear()
                GetEdit(DNCNUmber)

                stateEntry = stateSearch
                btnState(Me, stateEntry)
                fieldState(Me, stateEntry)

                frmSearch.refreshData()


            End If
        End If

    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        btnFlag(Me)
        stateEntry = stateSearch
        ' With a note loaded, GetEdit is called for it; otherwise the form is emptied and the note
        ' buttons are greyed.
        If DNCNUmber <> "" Then

            GetEdit(DNCNUmber)
        Else

            clearFields(Me)
            btnEdit.Enabled = False
            lblEdit.ForeColor = Color.Gray
            btnDelete.Enabled = False
            lblDelete.ForeColor = Color.Gray
            btnPreview.Enabled = False
            lblPreview.ForeColor = Color.Gray
            CbSupplier.Text = ""
            CbCustomer.Text = ""

        End If
        ' The state is search in both branches, so the edit fields close and the buttons follow
        ' DNCNUmber.
        btnState(Me, stateEntry)
        fieldState(Me, stateEntry)

    End Sub
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If Not fFreeze() Then
            ShowMessageBox("FREEZE", "", "")
            Return
        Else
            ' An empty TxtInvoNo means no note is on screen.
            If TxtInvoNo.Text = "" Then

                ShowMessageBox("NORECORD", "", "")
                Return
            End If
            ' Reads the stored Timestamp bytes, decodes them with the default encoding and
            ' compares them with the timeStamp global. A mismatch shows MULTIUSER instead of
            ' deleting.
            Dim dr = ac03.GetTimeStamp(DNCNUmber)
            Dim dbTime = System.Text.Encoding.Default.GetString(dr.Rows(0).Item("Timestamp"))
            If timeStamp.Equals(dbTime) Then

                Dim c As MsgBoxResult = MsgBox(SysMsg.fGetSysMessage("", "", "YESNODEL"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, SysMsg.fGetmessageType("YESNODEL"))
                If c = vbYes Then
                    btnFlag(Me)

                    ' Uses And, not AndAlso, so both calls run whenever the user confirms, header
                    ' first. deletedetail returns True in any case, so the outcome follows
                    ' deleteheader.
                    If ac03.deleteheader(DNCNUmber, strUserLogin) And ac03.deletedetail(DNCNUmber, strUserLogin) Then
                        ShowMessageBox("DELETED", "", "")
                    Else
                        Return
                    End If
                    ' The state "delete" is neither new, edit nor search. btnState then leaves
                    ' only New and, while DNCNUmber is still set, Preview; fieldState closes every
                    ' field.
                    stateEntry = "delete"

                    btnState(Me, stateEntry)
                    clearFields(Me)
                    CbSupplier.SelectedValue = ""
                    CbCustomer.SelectedValue = ""
                    fieldState(Me, stateEntry)
                    GridEntry.Rows.Clear()
                    frmSearch.refreshData()
                    ' The state returns to search only after the buttons and fields are set, so
                    ' the deleted note's layout stays on screen.
                    stateEntry = stateSearch

                End If
            Else
                ShowMessageBox("MULTIUSER", "", "")
            End If

        End If

    End Sub
    ''' <summary>
    ''' Checks the fields in order and stops at the first failure, focusing that control. A date
    ''' counts as given only at its full 10 characters (dd/MM/yyyy), and the grid needs at least one
    ''' line.
    ''' </summary>
    Private Function validationSubmit() As Boolean
        validationSubmit = False
        If IsNothing(CbPostPeriod.SelectedValue) Then
            ShowMessageBox("MANDATORY", "Post Period", "")
            CbPostPeriod.Select()
            validationSubmit = False
        ElseIf TxtFPNo1.Text.Length <= 0 Then
            ShowMessageBox("MANDATORY", "Faktur Pajak 1", "")
            TxtFPNo1.Select()
            validationSubmit = False
        ElseIf TxtInvoiceDate.Text.Length < 10 Then
            ShowMessageBox("MANDATORY", "Invoice Date", "")
            TxtInvoiceDate.Select()
            validationSubmit = False
        ElseIf IsNothing(CbCurrency.SelectedValue) Then
            ShowMessageBox("MANDATORY", "Currency", "")
            CbCurrency.Select()
            validationSubmit = False
        ElseIf TxtDueDate.Text.Length < 10 Then
            ShowMessageBox("MANDATORY", "Due Date", "")
            TxtDueDate.Select()
            validationSubmit = False

        ElseIf CbBankAccount.Text.Length <= 0 Then
            ShowMessageBox("MANDATORY", "Bank Account", "")
            CbBankAccount.Select()
            validationSubmit = False

        ElseIf GridEntry.Rows.Count = 0 Then
            ShowMessageBox("NOTEXIST", "Data Detail", "")
            validationSubmit = False
        Else
            validationSubmit = True

        End If

    End Function

    ''' <summary>
    ''' Runs the same header checks as validationSubmit, plus the line's description and amount.
    ''' Text that is not a number counts as 0 in the limit test, so it passes there and is caught by
    ''' the IsNumeric check further down.
    ''' </summary>
    Private Function validationAddDetail() As Boolean
        validationAddDetail = False
        Dim tempAmount As Double = 0

        If IsNumeric(TxtAmount.Text) Then
            tempAmount = TxtAmount.Text
        End If

        ' Values above 99,999,999,999.99 are refused before any mandatory check.
        If tempAmount > 99999999999.99 Then
            ShowMessageBox("COMMONMSG", "Please changed the Amount smaller", "the value is over limit at database defined!")
            TxtAmount.Select()
            validationAddDetail = False
        ElseIf IsNothing(CbPostPeriod.SelectedValue) Then
            ShowMessageBox("MANDATORY", "Post Period", "")
            CbPostPeriod.Select()
            validationAddDetail = False
        ElseIf IsNothing(CbCurrency.SelectedValue) Then
            ShowMessageBox("MANDATORY", "Currency", "")
            CbCurrency.Select()
            validationAddDetail = False
        ElseIf TxtFPNo1.Text.Length <= 0 Then
            ShowMessageBox("MANDATORY", "Faktur Pajak 1", "")
            TxtFPNo1.Select()
            validationAddDetail = False
        ElseIf TxtInvoiceDate.Text.Length < 10 Then
            ShowMessageBox("MANDATORY", "Invoice Date", "")
            TxtInvoiceDate.Select()
            validationAddDetail = False
        ElseIf TxtDueDate.Text.Length < 10 Then
            ShowMessageBox("MANDATORY", "Due Date", "")
            TxtDueDate.Select()
            validationAddDetail = False
        ElseIf TxtDescription.Text.Length <= 0 Then
            ShowMessageBox("MANDATORY", "Description", "")
            TxtDescription.Select()
            validationAddDetail = False
        ElseIf TxtAmount.Text.Length <= 0 Then
            ShowMessageBox("MANDATORY", "Amount", "")
            TxtAmount.Select()
            validationAddDetail = False
        ElseIf Not IsNumeric(TxtAmount.Text) Then
            ShowMessageBox("COMMONMSG", "Amount", "is not a valid number.")
            TxtAmount.Select()
            validationAddDetail = False

        Else
            validationAddDetail = True
        End If
    End Function

    ''' <summary>
    ''' Copies the clicked line into the edit boxes and keeps its grid index in TxtGridRow.
    ''' </summary>
    Private Sub GridEntry_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridEntry.CellClick

        TxtSeqNo.Text = GridEntry.CurrentRow.Cells("SeqNo").Value
        TxtDescription.Text = GridEntry.CurrentRow.Cells("Description").Value
        TxtAmount.Text = GridEntry.CurrentRow.Cells("Amount").Value

        TxtGridRow.Text = GridEntry.CurrentRow.Index
    End Sub

    ''' <summary>
    ''' Fills the amount from the typed adjustment number on each change. An unknown number clears
    ''' the amount; an emptied box leaves it alone.
    ''' </summary>
    Private Sub TxtAdjNo_TextChanged(sender As Object, e As EventArgs) Handles TxtAdjNo.TextChanged
        If TxtAdjNo.Text.Length > 0 Then
            Dim dtAdjust As DataTable
            dtAdjust = ac03.FindAmountAdjustment(TxtAdjNo.Text)
            If dtAdjust.Rows.Count > 0 Then
                ' FormattingNoDecimalValue reads its decimals from DefaultCurrency, so the note's
                ' currency is set first. For example, 1234.5 with a two-decimal currency becomes
                ' "1,234.50".
                DefaultCurrency = CbCurrency.SelectedValue

                TxtAmount.Text = FormattingNoDecimalValue(dtAdjust.Rows(0)("AmountAdj"), False, False)
            Else
                TxtAmount.Clear()
            End If

        End If
    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted fires on a choice made by the user, not on a value set from code.
    ''' The bank name and address are filled only when the account is found.
    ''' </summary>
    Private Sub CbBankAccount_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CbBankAccount.SelectionChangeCommitted
        If CbBankAccount.SelectedIndex >= 0 Then
            Dim dtBank As DataTable
            dtBank = ac03.FindBank(CbBankAccount.SelectedValue)
            If dtBank.Rows.Count > 0 Then
                TxtBankName.Text = dtBank.Rows(0)("BankName")
                txtBankAddress.Text = dtBank.Rows(0)("BankAddress")

            End If
        End If
    End Sub


    ''' <summary>
    ''' Saves a new note in two steps. A trial run of the header insert learns the note's number;
    ''' then the header and every line go through executeMultiQuery in one transaction.
    ''' </summary>
    Private Sub SaveData()
        btnFlag(Me)
        Dim commandCollection As New List(Of String)
        Dim headerFound As DataTable
        headerFound = New DataTable()

        Dim FPNumber As String = TxtFPNo1.Text + TxtFPNo2.Text
        Dim flagAP As String = ""
        Dim supplierCode As String = ""
        Dim customerCode As String = ""
        Dim CreditDebitFlag As String = ""



        ' With neither AP nor AR checked, the flag and both names stay empty.
        If RdAP.Checked Then
            flagAP = "AP"
            If Not IsNothing(CbSupplier.SelectedValue) Then
                ' Drops the code and the three characters after it from the combo text, keeping
                ' the rest. For example, value "S01" with text "S01 - Acme" gives Substring(6),
                ' which is "Acme". This value is passed to SaveHeader as the supplier name.
                supplierCode = CbSupplier.Text.Substring((CbSupplier.SelectedValue.ToString.Length + 3), (CbSupplier.Text.Length - (CbSupplier.SelectedValue.ToString.Length + 3)))
            End If
        ElseIf RdAR.Checked Then
            flagAP = "AR"
            If Not IsNothing(CbCustomer.SelectedValue) Then
                customerCode = CbCustomer.Text.Substring((CbCustomer.SelectedValue.ToString.Length + 3), (CbCustomer.Text.Length - (CbCustomer.SelectedValue.ToString.Length + 3)))
            End If

        End If

        ' Writes I, D or C to INVDNCNFlag; with none checked the flag stays empty.
        If RdInvoice.Checked Then
            CreditDebitFlag = "I"
        ElseIf RdDebitNote.Checked Then
            CreditDebitFlag = "D"
        ElseIf RdCreditNote.Checked Then
            CreditDebitFlag = "C"
        End If

        ' The year, month and codes go in as SelectedValue. Thousands separators are stripped from
        ' the four amounts before they are quoted.
        Dim strHeader As String = ac03.SaveHeader(CbInvoYear.SelectedValue, _
        CbInvoMonth.SelectedValue, _
        CbPostPeriod.SelectedValue, _
        FPNumber, _
        TxtFPNo1.Text, _
        TxtFPNo2.Text, _
        TxtInvoiceDate.Text, _
        flagAP, _
        CbCustomer.SelectedValue, _
        customerCode, _
        CbSupplier.SelectedValue, _
        supplierCode, _
        TxtCustomerSection.Text, _
        TxtAddr1.Text, _
        TxtAddr2.Text, _
        TxtAddr3.Text, _
        TxtAddr4.Text, _
        TxtCity.Text, _
        TxtState.Text, _
        TxtZip.Text, _
        TxtContactName.Text, _
        CreditDebitFlag, _
        TxtPOReturn.Text, _
        TxtSlsNoReturn.Text, _
        TxtAdjNo.Text, _
        CbCurrency.SelectedValue, _
        TxtDueDate.Text, _
        CbBankAccount.SelectedValue, _
        TxtBankName.Text, _
        txtBankAddress.Text, _
        txtTotAmount.Text.Replace(",", ""), _
        txtDiscount.Text.Replace(",", ""), _
        txtVat.Text.Replace(",", ""), _
        txtGrandTotal.Text.Replace(",", ""), "Y", strUserLogin)
        ' The header insert is the first statement of the batch.
        commandCollection.Add(strHeader)

        ' Trial run: the header SQL runs in its own transaction so the trailing SELECT returns
        ' DCNNumber, and is then rolled back, leaving nothing in the table. The number is fixed
        ' inside strHeader, so the later run in executeMultiQuery inserts the same number.
        Dim con As New SqlConnection(ConnectionString)
        Dim cmd As New SqlCommand(strHeader, con)
        con.Open()
        transaction = con.BeginTransaction()

        cmd.Transaction = transaction
        ' A timeout of 0 means no time limit.
        cmd.CommandTimeout = 0
        Dim da1 As SqlDataAdapter
        da1 = New SqlDataAdapter(cmd)

        Try
            da1.Fill(headerFound)
            DNCNUmber = headerFound.Rows(0)("DCNNumber").ToString()
            transaction.Rollback()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On any error the table is set to Nothing, which the check below turns into a failed
            ' save.
            headerFound = Nothing
            transaction.Rollback()
        End Try
        con.Close()
        ' Without the note's number nothing is saved, and the save counts as failed.
        If IsNothing(headerFound) Then
            DAL.transacResult = False
            Exit Sub
        End If


        ' Each grid row becomes an insert under DNCNUmber with status Y.
        If GridEntry.Rows.Count > 0 Then

            For row = 0 To GridEntry.Rows.Count - 1

                Dim strDetail As String = ac03.SaveDetail(DNCNUmber,
                                                         GridEntry.Rows(row).Cells("SeqNo").Value,
                                                          GridEntry.Rows(row).Cells("Description").Value,
                                                         GridEntry.Rows(row).Cells("Amount").Value.ToString().Replace(",", ""),
                                                         "Y",
                                                         strUserLogin)
                commandCollection.Add(strDetail)
            Next
        End If


        ' The header and the lines commit together or not at all, and transacResult tells btnSave
        ' which happened.
        DAL.executeMultiQuery(commandCollection)


    End Sub
    ''' <summary>
    ''' Saves an edit. The stored Timestamp must still match timeStamp; if it does, UpdateHeader
    ''' runs at once and the line changes go through executeMultiQuery as one transaction.
    ''' </summary>
    Private Sub UpdateData()



        Dim commandCollection As New List(Of String)

        Dim dr = ac03.GetTimeStamp(DNCNUmber)
        Dim dbTime = System.Text.Encoding.Default.GetString(dr.Rows(0).Item("Timestamp"))
        If timeStamp.Equals(dbTime) Then

            ' Runs on its own connection before the lines, so a failure in the line batch leaves
            ' this header change in place.
            ac03.UpdateHeader(DNCNUmber, CbBankAccount.SelectedValue, TxtBankName.Text, txtBankAddress.Text, txtTotAmount.Text.Replace(",", ""), txtDiscount.Text.Replace(",", ""),
                            txtVat.Text.Replace(",", ""), txtGrandTotal.Text.Replace(",", ""), "Y", strUserLogin)


            If GridEntry.Rows.Count > 0 Then

                For detailDrNote = 0 To GridEntry.Rows.Count - 1

                    Dim strDetail As String = ""
                    ' Stats N becomes an insert and U an update. D becomes an update with status
                    ' N, which keeps the line out of GetDetail.
                    If GridEntry.Rows(detailDrNote).Cells("Stats").Value = "N" Then

                        strDetail = ac03.SaveDetail(DNCNUmber,
                                                                 GridEntry.Rows(detailDrNote).Cells("SeqNo").Value,
                                                                 GridEntry.Rows(detailDrNote).Cells("Description").Value,
                                                                 GridEntry.Rows(detailDrNote).Cells("Amount").Value.ToString().Replace(",", ""),
                                                                 "Y",
                                                                 strUserLogin)


                    ElseIf GridEntry.Rows(detailDrNote).Cells("Stats").Value = "U" Then


                        strDetail = ac03.UpdateDetail(DNCNUmber,
                                                                 GridEntry.Rows(detailDrNote).Cells("SeqNo").Value,
                                                                 GridEntry.Rows(detailDrNote).Cells("Description").Value,
                                                                 GridEntry.Rows(detailDrNote).Cells("Amount").Value.ToString().Replace(",", ""),
                                                                 "Y",
                                                                 strUserLogin)

                    ElseIf GridEntry.Rows(detailDrNote).Cells("Stats").Value = "D" Then

                        strDetail = ac03.UpdateDetail(DNCNUmber,
                                                                 GridEntry.Rows(detailDrNote).Cells("SeqNo").Value,
                                                                 GridEntry.Rows(detailDrNote).Cells("Description").Value,
                                                                 GridEntry.Rows(detailDrNote).Cells("Amount").Value.ToString().Replace(",", ""),
                                                                 "N",
                                                                 strUserLogin)

                    End If
                    ' A row with any other Stats adds an empty string, which executeMultiQuery
                    ' skips.
                    commandCollection.Add(strDetail)
                Next
            End If

            DAL.executeMultiQuery(commandCollection)
        Else

            ' On a timestamp mismatch nothing is written, and btnSave sees a failed save.
            DAL.transacResult = False
            ShowMessageBox("MULTIUSER", "", "")
        End If


    End Sub

End Class
