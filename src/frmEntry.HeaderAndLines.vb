' Handles the keyboard and selection events for the entry form's header and detail-line fields.
' Pressing Enter in a field validates it and moves focus to the next, from posting period and
' AP/AR flag through party, note type, return and adjustment numbers, invoice and due dates,
' description and amount. The AP/AR and note-type radio buttons enable the matching party combo
' and return-number box. Choosing a party or a return number looks up the other and fills the
' address fields, includeTaxFlag and the first FP number box from that record. Detail lines are
' added to or updated in GridEntry with header and status markers, and HitungTotalDetail then
' recomputes gross, VAT and grand total from the grid and the discount.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    Private Sub DateTimePicker2_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.CloseUp
        ' Picking a date in the calendar writes it into the due date box in the same dd/MM/yyyy
        ' form that TxtInvoiceDate_KeyDown writes and parses.
        TxtDueDate.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    'AP & AR
    Private Sub RdAP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdAP.CheckedChanged
        ' Switching to AP enables only the supplier combo and all three note types.
        If RdAP.Checked = True Then
            CbSupplier.Enabled = True
            CbCustomer.Enabled = False
            RdInvoice.Enabled = True
            RdDebitNote.Enabled = True
            RdCreditNote.Enabled = True

            ' A debit or credit note chosen earlier is reset to invoice, which raises
            ' RdInvoice_CheckedChanged and disables the return-number and adjustment boxes.
            If RdCreditNote.Checked = True Or RdDebitNote.Checked = True Then
                RdInvoice.Checked = True
            End If
            ' The sales return number belongs to the AR side, so it is disabled and cleared along
            ' with the adjustment number.
            TxtSlsNoReturn.Enabled = False
            TxtSlsNoReturn.Clear()
            TxtAdjNo.Clear()

            ' Clearing the customer and the address fields keeps the previous party's details from
            ' carrying over to the supplier side.
            CbCustomer.SelectedValue = ""
            ' Under Mono the first clear of a bound combo only moves it back to its first entry.
            CbCustomer.SelectedValue = ""
            ClearAddressDetail()
        End If
    End Sub

    Private Sub RdAR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdAR.CheckedChanged

        ' Mirrors the AP handler: it enables only the customer combo, resets a debit or credit
        ' note to invoice, and clears the supplier and the address. Unlike the AP handler, it does
        ' not clear the purchase return or adjustment boxes.
        If RdAR.Checked = True Then
            CbSupplier.Enabled = False
            CbCustomer.Enabled = True
            If RdCreditNote.Checked = True Or RdDebitNote.Checked = True Then
                RdInvoice.Checked = True
            End If
            RdDebitNote.Enabled = True
            RdCreditNote.Enabled = True

            ' Set twice for the same reason as the customer combo in the AP handler.
            CbSupplier.SelectedValue = ""
            CbSupplier.SelectedValue = ""
            ClearAddressDetail()
        End If
    End Sub

    Private Sub RdInvoice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdInvoice.CheckedChanged
        ' An invoice takes no return or adjustment reference, so all three boxes are disabled,
        ' though their text is left as it is.
        If RdInvoice.Checked = True Then
            TxtPOReturn.Enabled = False
            TxtSlsNoReturn.Enabled = False
            TxtAdjNo.Enabled = False
        End If
    End Sub

    Private Sub RdDebitNote_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdDebitNote.CheckedChanged
        ' Under AR the sales return box is enabled, otherwise the purchase return box; the
        ' adjustment number is enabled either way.
        If RdDebitNote.Checked = True Then
            If RdAR.Checked = True Then
                TxtPOReturn.Enabled = False
                TxtSlsNoReturn.Enabled = True
            Else
                TxtPOReturn.Enabled = True
                TxtSlsNoReturn.Enabled = False
            End If
            TxtAdjNo.Enabled = True
        End If
    End Sub

    Private Sub RdCreditNote_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdCreditNote.CheckedChanged
        If RdCreditNote.Checked = True Then
            ' Picks the same return box as for debit notes, but decides it from RdAP rather than
            ' RdAR.
            If RdAP.Checked = True Then
                TxtPOReturn.Enabled = True
                TxtSlsNoReturn.Enabled = False
            Else
                TxtPOReturn.Enabled = False
                TxtSlsNoReturn.Enabled = True
            End If
            TxtAdjNo.Enabled = True
            ' The purchase return number is cleared on every switch to credit note. The address is
            ' cleared only when not under AR, so a customer's address stays.
            TxtPOReturn.Text = ""
            If RdAR.Checked = False Then
                ClearAddressDetail()
            End If
        End If
    End Sub

    Private Sub CbPostPeriod_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CbPostPeriod.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Checks that the period is filled and that its text matches a combo entry before
            ' moving on to the AP/AR flag.
            If validateMandatory(Me.CbPostPeriod, "Posting Period") Then
                If validateComboBox(Me.CbPostPeriod, CbPostPeriod.Text) Then
                    RdAP.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by both flag buttons. The two Checked tests are separate, so focus goes to the combo
    ''' of whichever button is checked.
    ''' </summary>
    Private Sub RdAP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RdAR.KeyDown, RdAP.KeyDown
        If e.KeyCode = Keys.Enter Then
            If RdAP.Checked = True Then
                If validateMandatory(Me.RdAP, "AP & AR Flag") Then
                    CbSupplier.Select()
                End If
            End If
            If RdAR.Checked = True Then
                If validateMandatory(Me.RdAR, "AP & AR Flag") Then
                    CbCustomer.Select()
                End If
            End If
        End If
    End Sub

    Private Sub CbCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CbCustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Once the customer is valid, any sales return number already typed must belong to it.
            ' If it does not, the message is shown and CheckSalesRetNo selects the customer that
            ' owns the return, putting focus back on the combo when that return exists.
            If validateComboBox(Me.CbCustomer, "Customer", "Customer") Then
                If TxtSlsNoReturn.Text.Trim <> "" Then
                    If CheckSalesRetNoByCustomer(TxtSlsNoReturn.Text.Trim, CbCustomer.SelectedValue) = False Then
                        ShowMessageBox("NOTEXIST", "Customer Code: " + CbCustomer.SelectedValue + " with Sales Return No: " + TxtSlsNoReturn.Text.Trim, "")
                        If CheckSalesRetNo(TxtSlsNoReturn.Text.Trim) = True Then
                            CbCustomer.Select()
                        End If
                    End If
                End If
                ' Details load for whichever customer is selected at this point, which may be the
                ' one CheckSalesRetNo just set. The TAB key then moves focus to the next control
                ' in tab order.
                GetCustomerDetail(CbCustomer.SelectedValue)
                SendKeys.Send("{TAB}")
            End If
        End If
    End Sub

    Private Sub RdInvoice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RdDebitNote.KeyDown, RdInvoice.KeyDown, RdCreditNote.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Each note type sends focus to the box it enabled: an invoice goes to the adjustment
            ' number, and a debit or credit note goes to the sales or purchase return box
            ' according to the AP/AR flag.
            If RdInvoice.Checked = True Then
                If validateMandatory(Me.RdInvoice, "Note Type") Then
                    TxtAdjNo.Select()
                End If
            End If
            If RdDebitNote.Checked = True Then
                If validateMandatory(Me.RdDebitNote, "Note Type") Then
                    If RdAR.Checked = True Then TxtSlsNoReturn.Select() Else TxtPOReturn.Select()
                End If
            End If
            If RdCreditNote.Checked = True Then
                If validateMandatory(Me.RdCreditNote, "Note Type") Then
                    If RdAP.Checked = True Then TxtPOReturn.Select() Else TxtSlsNoReturn.Select()
                End If
            End If
        End If
    End Sub

    Private Sub TxtPOReturn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPOReturn.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(Me.TxtPOReturn, "Purchase Return No") Then
                ' With no supplier chosen, the number alone is looked up and CheckPurchRetNo fills
                ' in the supplier from the return record. With a supplier chosen, the number and
                ' supplier must match as a pair. On failure, focus stays on the box.
                If IsNothing(CbSupplier.SelectedValue) Then
                    If CheckPurchRetNo(TxtPOReturn.Text.Trim) = True Then
                        TxtAdjNo.Select()
                    Else
                        ShowMessageBox("NOTEXIST", "Purchase Return No", "")
                        TxtPOReturn.Select()
                    End If
                Else
                    If CheckPurchRetNoBySupplier(TxtPOReturn.Text.Trim, CbSupplier.SelectedValue) = True Then
                        TxtAdjNo.Select()
                    Else
                        ShowMessageBox("NOTEXIST", "Supplier Code: " + CbSupplier.SelectedValue + " with Purchase Return No " + TxtPOReturn.Text.Trim, "")
                        TxtPOReturn.Select()
                    End If
                End If
            End If
        End If
    End Sub

    Private Function CheckPurchRetNo(ByVal retno As String) As Boolean
        ' Nothing as a Boolean is False, so the function returns False when a record is found but
        ' the supplier combo ends up with no text.
        CheckPurchRetNo = Nothing

        ' Single quotes in the number are doubled, and a null number becomes an empty string,
        ' before it is placed in the query text.
        Dim strSql As String = "select * from QC_Purchase_Return where PurchaseReturnNo = '" & If(retno, "").Replace("'", "''") & "'"
        Dim dt As DataTable = DAL.GetDataTable(strSql)

        If dt.Rows.Count > 0 Then

            ' The supplier code from the first matching return row selects the supplier combo and
            ' loads its address. True is returned only if the combo then has text.
            CbSupplier.SelectedValue = dt.Rows(0)("SupplierCode").ToString
            GetSupplierDetail(CbSupplier.SelectedValue)
            If CbSupplier.Text <> "" Then
                Return True
            End If
        Else
            Return False
        End If

    End Function

    Private Function CheckPurchRetNoBySupplier(ByVal retno As String, ByVal supplierCd As String) As Boolean
        ' Returns True when at least one return row has both this number and this supplier code;
        ' quotes in both values are doubled as in CheckPurchRetNo.
        Dim strSql As String = "select * from QC_Purchase_Return where PurchaseReturnNo = '" & If(retno, "").Replace("'", "''") & "' AND SupplierCode = '" & If(supplierCd, "").Replace("'", "''") & "'"
        Dim dt As DataTable = DAL.GetDataTable(strSql)

        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Follows the same flow as TxtPOReturn_KeyDown, using sales returns and the customer combo.
    ''' </summary>
    Private Sub TxtSlsNoReturn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSlsNoReturn.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(Me.TxtSlsNoReturn, "Sales Return No") Then
                If IsNothing(CbCustomer.SelectedValue) Then
                    If CheckSalesRetNo(TxtSlsNoReturn.Text.Trim) = True Then
                        TxtAdjNo.Select()
                    Else
                        ShowMessageBox("NOTEXIST", "Sales Return No", "")
                        TxtSlsNoReturn.Select()
                    End If
                Else
                    If CheckSalesRetNoByCustomer(TxtSlsNoReturn.Text.Trim, CbCustomer.SelectedValue) = True Then
                        TxtAdjNo.Select()
                    Else
                        ShowMessageBox("NOTEXIST", "Customer Code: " + CbCustomer.SelectedValue + " with Sales Return No " + TxtSlsNoReturn.Text.Trim, "")
                        TxtSlsNoReturn.Select()
                    End If
                End If
            End If
        End If
    End Sub

    Private Function CheckSalesRetNo(ByVal retno As String) As Boolean
        ' As in CheckPurchRetNo, a found record whose customer code leaves the combo with no text
        ' gives False.
        CheckSalesRetNo = Nothing

        Dim strSql As String = "select * from QC_Sales_Return where SalesReturnNo = '" & If(retno, "").Replace("'", "''") & "'"
        Dim dt As DataTable = DAL.GetDataTable(strSql)

        If dt.Rows.Count > 0 Then
            ' The customer code from the first matching row selects the customer combo and loads
            ' that customer's details.
            CbCustomer.SelectedValue = dt.Rows(0)("CustomerCode").ToString

            GetCustomerDetail(CbCustomer.SelectedValue)
            If CbCustomer.Text <> "" Then
                Return True
            End If
        Else
            Return False
        End If

    End Function

    Private Function CheckSalesRetNoByCustomer(ByVal retno As String, ByVal custCd As String) As Boolean
        ' Returns True when a sales return row matches both the number and the customer code.
        Dim strSql As String = "select * from QC_Sales_Return where SalesReturnNo = '" & If(retno, "").Replace("'", "''") & "' AND CustomerCode = '" & If(custCd, "").Replace("'", "''") & "'"
        Dim dt As DataTable = DAL.GetDataTable(strSql)

        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub TxtAdjNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtAdjNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Focus moves on before the lookup, so it goes to TxtFPNo1 whether or not an
            ' adjustment is found.
            TxtFPNo1.Select()

            ' The text is passed untrimmed. A found adjustment fills the amount and records the
            ' current currency in DefaultCurrency; otherwise the amount box is emptied.
            Dim dt As DataTable = ac03.FindAmountAdjustment(TxtAdjNo.Text)

            If dt.Rows.Count > 0 Then
                DefaultCurrency = CbCurrency.SelectedValue
                TxtAmount.Text = FormattingNoDecimalValue(dt.Rows(0)("AmountAdj"), False, False)
            Else
                TxtAmount.Clear()
            End If
        End If
    End Sub

    Private Sub CbInvoYear_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CbInvoYear.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Year and then month are checked against their combo entries before focus reaches
            ' TxtFPNo1.
            If validateComboBox(Me.CbInvoYear, CbInvoYear.Text) Then
                CbInvoMonth.Select()
            End If
        End If
    End Sub

    Private Sub CbInvoMonth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CbInvoMonth.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(Me.CbInvoMonth, CbInvoMonth.Text) Then
                TxtFPNo1.Select()
            End If
        End If
    End Sub

    Private Sub TxtFPNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFPNo1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Only checks that the first FP number box is filled, then moves to the second.
            If validateMandatory(Me.TxtFPNo1, "FP PNo 1") Then
                TxtFPNo2.Select()
            End If
        End If
    End Sub

    Private Sub TxtInvoiceDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtInvoiceDate.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(Me.TxtInvoiceDate, "Invoice Date") Then
                If validateDateFormat(Me.TxtInvoiceDate, "Invoice Date") Then
                    ' A due date is computed only when a customer is selected and the masked date
                    ' is more than its separators. Otherwise the due-date picker's minimum falls
                    ' back to DateTimePicker1's date.
                    If Not IsNothing(CbCustomer.SelectedValue) And TxtInvoiceDate.Text.Trim <> "/  /" Then
                        ' The text is parsed with the dd/MM/yyyy pattern and the invariant
                        ' culture, so the result does not depend on the machine's date settings.
                        Dim dInvoDate As Date = Date.ParseExact(TxtInvoiceDate.Text, "dd/MM/yyyy", DateTimeFormatInfo.InvariantInfo)
                        Dim dDueDate As Date
                        Dim duration As Decimal = 0

                        ' The due date is the invoice date plus the customer's term in days. For
                        ' example, a 30-day term from the 15th of a 31-day month gives the 14th of
                        ' the next month.
                        duration = getDueDateByCustomerCd(CbCustomer.SelectedValue)
                        dDueDate = dInvoDate.AddDays(Convert.ToDouble(duration))
                        TxtDueDate.Text = dDueDate.ToString("dd/MM/yyyy")

                        ' Building the minimum from year, month and day drops any time part left
                        ' by fractional days, so the picker cannot select a date before the due
                        ' date.
                        DateTimePicker2.MinDate = New Date(dDueDate.Year, dDueDate.Month, dDueDate.Day)
                    Else
                        DateTimePicker2.MinDate = New Date(DateTimePicker1.Value.Year, DateTimePicker1.Value.Month, DateTimePicker1.Value.Day)
                    End If

                    TxtDueDate.Select()
                End If
            End If
        End If
    End Sub

    Private Sub TxtDueDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDueDate.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The due date must be filled and in date format before focus moves to the
            ' description.
            If validateMandatory(Me.TxtDueDate, "Due Date") Then
                If validateDateFormat(Me.TxtDueDate, "Due Date") Then
                    TxtDescription.Select()
                End If
            End If
        End If
    End Sub

    Private Sub CbCurrency_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CbCurrency.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(Me.CbCurrency, "Currency") Then
                ' After the currency is checked, focus goes back to the due date rather than
                ' forward.
                If validateComboBox(Me.CbCurrency, CbCurrency.Text) Then
                    TxtDueDate.Select()
                End If
            End If
        End If
    End Sub

    Private Sub TxtDescription_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDescription.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(Me.TxtDescription, "Description") Then
                TxtAmount.Select()
            End If
        End If
    End Sub

    Private Sub TxtAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtAmount.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(Me.TxtAmount, "Amount") Then
                ' A currency must be chosen before the amount is accepted, and its value becomes
                ' DefaultCurrency. Without one, focus goes to the currency combo and the amount
                ' keeps its unformatted text.
                If Not IsNothing(CbCurrency.SelectedValue) Then
                    DefaultCurrency = CStr(CbCurrency.SelectedValue)
                Else
                    ShowMessageBox("MANDATORY", "Currency", "")
                    CbCurrency.Select()
                    Exit Sub
                End If
                ' The amount is reformatted without decimals before focus moves to the Add button.
                TxtAmount.Text = FormattingNoDecimalValue(TxtAmount.Text, False, False)
                btnAdd.Select()
            End If
        End If
    End Sub

    Private Sub CbBankAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CbBankAccount.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(Me.CbBankAccount, "Bank Account") Then
                ' The bank account is checked against its combo entries before focus moves to the
                ' discount.
                If validateComboBox(Me.CbBankAccount, "Bank Account") Then
                    txtDiscount.Select()
                End If
            End If
        End If
    End Sub
    Private Sub txtDiscount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiscount.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(Me.txtDiscount, "Discount") Then
                ' Totals are recomputed only for a non-empty discount; focus then goes to Save.
                If txtDiscount.Text.Length > 0 Then
                    HitungTotalDetail()
                End If
                btnSave.Select()
            End If
        End If
    End Sub

    Private Sub CbSupplier_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbSupplier.SelectionChangeCommitted
        ' SelectionChangeCommitted is raised only by a user selection, so setting SelectedValue
        ' inside CheckPurchRetNo does not re-enter this handler.
        If Not IsNothing(CbSupplier.SelectedValue) Then
            If TxtPOReturn.Text.Trim <> "" Then
                ' A supplier that does not own the typed purchase return is reported, and
                ' CheckPurchRetNo then switches the combo to the return's own supplier.
                If CheckPurchRetNoBySupplier(TxtPOReturn.Text.Trim, CbSupplier.SelectedValue) = False Then
                    ShowMessageBox("NOTEXIST", "Supplier Code: " + CbSupplier.SelectedValue + " with Purchase Return No " + TxtPOReturn.Text.Trim, "")
                    If CheckPurchRetNo(TxtPOReturn.Text.Trim) = True Then
                        CbSupplier.Select()
                    End If
                End If
            End If
            ' Details load for the supplier that is selected after any switch above.
            GetSupplierDetail(CbSupplier.SelectedValue)
        End If
    End Sub

    Private Sub GetSupplierDetail(ByVal supplierCd As String)
        ' Len of Nothing is 0, so a null code loads nothing.
        If Len(supplierCd) > 0 Then
            Dim dt As DataTable = ac03.FindSupplier(supplierCd)

            If dt.Rows.Count > 0 Then
                ' Each box is written only when its column is not null; a null column leaves the
                ' box with whatever text it had before.
                If Not IsDBNull(dt.Rows(0)("Address1")) Then
                    TxtAddr1.Text = dt.Rows(0)("Address1")
                End If
                If Not IsDBNull(dt.Rows(0)("Address2")) Then
                    TxtAddr2.Text = dt.Rows(0)("Address2")
                End If
                If Not IsDBNull(dt.Rows(0)("Address3")) Then
                    TxtAddr3.Text = dt.Rows(0)("Address3")
                End If
                If Not IsDBNull(dt.Rows(0)("Address4")) Then
                    TxtAddr4.Text = dt.Rows(0)("Address4")
                End If
                If Not IsDBNull(dt.Rows(0)("City")) Then
                    TxtCity.Text = dt.Rows(0)("City")
                End If
                If Not IsDBNull(dt.Rows(0)("Province")) Then
                    TxtState.Text = dt.Rows(0)("Province")
                End If
                If Not IsDBNull(dt.Rows(0)("PostalCode")) Then
                    TxtZip.Text = dt.Rows(0)("PostalCode")
                End If
                If Not IsDBNull(dt.Rows(0)("Contact")) Then
                    TxtContactName.Text = dt.Rows(0)("Contact")
                End If
                If Not IsDBNull(dt.Rows(0)("IncludeTaxFlag")) Then
                    ' includeTaxFlag keeps the raw flag. HitungTotalDetail skips VAT when it is "N".
                    includeTaxFlag = dt.Rows(0)("IncludeTaxFlag")
                    ' The first FP number box gets "070." for flag "N" and "010." for any other
                    ' value or a null flag. A null flag leaves includeTaxFlag at its earlier
                    ' value.
                    If dt.Rows(0)("IncludeTaxFlag") = "N" Then
                        TxtFPNo1.Text = "070."
                    Else
                        TxtFPNo1.Text = "010."
                    End If
                Else
                    TxtFPNo1.Text = "010."
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same check as the supplier handler, using the customer and the sales return
    ''' number.
    ''' </summary>
    Private Sub CbCustomer_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbCustomer.SelectionChangeCommitted
        If Not IsNothing(CbCustomer.SelectedValue) Then
            If TxtSlsNoReturn.Text.Trim <> "" Then
                If CheckSalesRetNoByCustomer(TxtSlsNoReturn.Text.Trim, CbCustomer.SelectedValue) = False Then
                    ShowMessageBox("NOTEXIST", "Customer Code: " + CbCustomer.SelectedValue + " with Sales Return No: " + TxtSlsNoReturn.Text.Trim, "")
                    If CheckSalesRetNo(TxtSlsNoReturn.Text.Trim) = True Then
                        CbCustomer.Select()
                    End If
                End If
            End If
            GetCustomerDetail(CbCustomer.SelectedValue)
        End If
    End Sub

    Private Sub GetCustomerDetail(ByVal custCd As String)
        ' Trim of Nothing gives an empty string, so a null code loads nothing.
        If Trim(custCd).Length > 0 Then
            Dim dt As DataTable = ac03.FindCustomer(custCd)

            If dt.Rows.Count > 0 Then
                ' Fills the same fields as GetSupplierDetail plus the customer section, each only
                ' when its column is not null.
                If Not IsDBNull(dt.Rows(0)("Address1")) Then
                    TxtAddr1.Text = dt.Rows(0)("Address1")
                End If
                If Not IsDBNull(dt.Rows(0)("Address2")) Then
                    TxtAddr2.Text = dt.Rows(0)("Address2")
                End If
                If Not IsDBNull(dt.Rows(0)("Address3")) Then
                    TxtAddr3.Text = dt.Rows(0)("Address3")
                End If
                If Not IsDBNull(dt.Rows(0)("Address4")) Then
                    TxtAddr4.Text = dt.Rows(0)("Address4")
                End If
                If Not IsDBNull(dt.Rows(0)("City")) Then
                    TxtCity.Text = dt.Rows(0)("City")
                End If
                If Not IsDBNull(dt.Rows(0)("Province")) Then
                    TxtState.Text = dt.Rows(0)("Province")
                End If
                If Not IsDBNull(dt.Rows(0)("PostalCode")) Then
                    TxtZip.Text = dt.Rows(0)("PostalCode")
                End If
                If Not IsDBNull(dt.Rows(0)("Contact")) Then
                    TxtContactName.Text = dt.Rows(0)("Contact")
                End If
                If Not IsDBNull(dt.Rows(0)("CustomerSection")) Then
                    TxtCustomerSection.Text = dt.Rows(0)("CustomerSection")
                End If
                ' Same prefix and VAT rule as for suppliers.
                If Not IsDBNull(dt.Rows(0)("IncludeTaxFlag")) Then
                    includeTaxFlag = dt.Rows(0)("IncludeTaxFlag")
                    If dt.Rows(0)("IncludeTaxFlag") = "N" Then
                        TxtFPNo1.Text = "070."
                    Else
                        TxtFPNo1.Text = "010."
                    End If
                Else
                    TxtFPNo1.Text = "010."
                End If
            End If
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Each added line gets the next sequence number, header "+" and status "N".
        If validationAddDetail() = True Then
            Dim seqNo As Integer = GetSeqNo()

            ' The row count taken before Add is used as the index of the appended row.
            Dim row As Integer = GridEntry.Rows.Count()
            GridEntry.Rows.Add()
            GridEntry.Rows(row).Cells("SeqNo").Value = seqNo
            GridEntry.Rows(row).Cells("Description").Value = TxtDescription.Text
            GridEntry.Rows(row).Cells("Amount").Value = TxtAmount.Text
            GridEntry.Rows(row).Cells("Stats").Value = "N"

            GridEntry.Rows(row).HeaderCell.Value = "+"

            ' Clearing the entry boxes, including TxtSeqNo, leaves no row loaded for
            ' btnUpdate_Click.
            TxtSeqNo.Clear()
            TxtDescription.Clear()
            TxtAmount.Clear()

            GridEntry.ClearSelection()
            HitungTotalDetail()

            ' The currency is locked after the first line so that all lines share it.
            CbCurrency.Enabled = False

        End If
    End Sub
    ''' <summary>
    ''' Recomputes every total from the grid on each call rather than keeping running values, so any
    ''' change to the grid only needs to call it again.
    ''' </summary>
    Sub HitungTotalDetail()
        Dim grossAmount As Decimal = 0
        Dim discount As Decimal = 0
        Dim vatAmount As Decimal = 0
        Dim grandTotal As Decimal = 0

        For x As Integer = 0 To GridEntry.Rows.Count() - 1
            ' Rows whose header is "X" are left out of the gross. Empty amount cells are skipped,
            ' and other values are converted to Decimal as they are added.
            If GridEntry.Rows(x).HeaderCell.Value <> "X" Then
                If GridEntry.Rows(x).Cells("Amount").Value.ToString <> "" Then
                    grossAmount = grossAmount + GridEntry.Rows(x).Cells("Amount").Value
                End If
            End If
        Next

        ' An empty discount, or one that is no number, counts as zero and the box is set to "0",
        ' so later recomputes read a number.
        If IsNumeric(txtDiscount.Text) Then
            discount = txtDiscount.Text
        Else
            txtDiscount.Text = "0"
        End If
        ' The total box shows the gross amount before discount and VAT.
        txtTotAmount.Text = FormattingNoDecimalValue(grossAmount, False, True)

        ' VAT is 10% of the amount after discount. For example, gross 1,000,000 with discount
        ' 100,000 gives VAT 90,000 and grand total 990,000. With includeTaxFlag = "N", VAT is 0
        ' and the grand total is 900,000.
        If includeTaxFlag <> "N" Then
            vatAmount = ((grossAmount - discount) / 100) * 10
        End If
        ' The grand total is the gross minus the discount, plus VAT.
        grandTotal = (grossAmount - discount) + vatAmount

        txtVat.Text = FormattingNoDecimalValue(vatAmount, False, True)
        txtGrandTotal.Text = FormattingNoDecimalValue(grandTotal, False, True)
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' An empty TxtSeqNo means no grid row has been loaded into the entry boxes.
        If TxtSeqNo.Text = "" Then
            ShowMessageBox("NODATASELECTED", "", "")
        ElseIf TxtAmount.Text <> "" And Not IsNumeric(TxtAmount.Text) Then
            ' Refused as in validationAddDetail: HitungTotalDetail cannot add it.
            ShowMessageBox("COMMONMSG", "Amount", "is not a valid number.")
            TxtAmount.Select()
        Else
            ' TxtGridRow holds the index of the row being edited, and its text is converted to
            ' that row index.
            Dim rw As String = TxtGridRow.Text
            GridEntry.Rows(rw).Cells("Description").Value = TxtDescription.Text
            GridEntry.Rows(rw).Cells("Amount").Value = TxtAmount.Text

            ' Rows added in this session keep their "+" header; any other row is painted yellow
            ' and marked "V". The header is read from the current row, while the cells are written
            ' to the row named in TxtGridRow.
            If GridEntry.CurrentRow.HeaderCell.Value <> "+" Then
                GridEntry.CurrentRow.DefaultCellStyle.BackColor = Color.Yellow
                GridEntry.CurrentRow.HeaderCell.Value = "V"
            End If

            ' The status becomes "U" on every update, including rows that were added with "N".
            GridEntry.Rows(rw).Cells("Stats").Value = "U"
            TxtSeqNo.Clear()
            TxtDescription.Clear()
            TxtAmount.Clear()

            GridEntry.ClearSelection()
            ' Totals are recomputed from the grid after the edit.
            HitungTotalDetail()
        End If
    End Sub


End Class
