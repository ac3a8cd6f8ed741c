' Loads a saved DN/CN entry into the form and handles the input events that keep its fields
' consistent. GetEdit binds every combo box to its master list first, then fills the header fields
' and the detail grid from the header and detail tables. Along the way it sets the shared fields
' stateEntry, includeTaxFlag, DefaultCurrency, timeStamp and AlreadyReceipt. Amount and discount
' boxes drop their thousands separators on entry and are reformatted when the user leaves them.
' The customer and invoice date handlers recompute the due date from the customer's settlement
' term, and GetSeqNo picks the next detail sequence number.
Imports AC03

Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The number's fixed positions are read as year (characters 3–4), month (5–6) and invoice
    ''' number (7–9); for "XXX2503001" that gives "25", "03" and "001". A number shorter than 10
    ''' characters makes Substring throw before anything is shown.
    ''' </summary>
    Sub GetEdit(ByVal DCNNumber As String)
        Dim DHead As DataTable
        Dim DDetil As DataTable
        DHead = ac03.GetHeader(DCNNumber)
        DDetil = ac03.GetDetail(DCNNumber)
        Dim sYear As String = DCNNumber.Substring(3, 2)
        Dim sMonth As String = DCNNumber.Substring(5, 2)
        Dim sInvoiceNo As String = DCNNumber.Substring(7, 3)

        ' Every list is bound before any header value is assigned, so the SelectedValue
        ' assignments further down can find matching items; the empty SelectedValue leaves each
        ' box with no selection until then.
        CbPostPeriod.DataSource = mst.GetMstPeriod("AC03DNCN")
        CbPostPeriod.DisplayMember = "DisplayText"
        CbPostPeriod.ValueMember = "DisplayValue"
        CbPostPeriod.SelectedValue = "" 'kalo select -1 akan ngebug saat baru pertama kali     

        CbBankAccount.DataSource = mst.GetMstBankAcc()
        CbBankAccount.DisplayMember = "BankName"
        CbBankAccount.ValueMember = "BankAcct"
        CbBankAccount.SelectedValue = ""

        CbInvoMonth.DataSource = mst.GetMstMonth()
        CbInvoMonth.DisplayMember = "DisplayText"
        CbInvoMonth.ValueMember = "DisplayValue"
        CbInvoMonth.SelectedValue = ""

        CbInvoYear.DataSource = mst.GetMstYear()
        CbInvoYear.DisplayMember = "DisplayText"
        CbInvoYear.ValueMember = "DisplayValue"
        CbInvoYear.SelectedValue = ""

        CbCurrency.DataSource = mst.GetMstCurrency()
        CbCurrency.DisplayMember = "CurrencyName"
        CbCurrency.ValueMember = "CurrencyCode"
        CbCurrency.SelectedValue = ""

        CbCustomer.DataSource = mst.GetMstCustomer()
        CbCustomer.DisplayMember = "CustomerName"
        CbCustomer.ValueMember = "CustomerCode"
        CbCustomer.SelectedValue = "" 'kalo select -1 akan ngebug saat baru pertama kali masuk nmbah data baru

        CbSupplier.DataSource = mst.GetMstSupplier()
        CbSupplier.DisplayMember = "SupplierName"
        CbSupplier.ValueMember = "SupplierCode"
        CbSupplier.SelectedValue = "" 'kalo select -1 akan ngebug saat baru pertama kali masuk nmbah data baru

        ' Display Entry header
        If DHead.Rows.Count > 0 Then
            ' FPNo is split after its fourth character, so the header's FPNo must have at least
            ' four characters or Substring throws.
            Dim sFpNo1 As String = DHead.Rows(0)("FPNo").ToString.Substring(0, 4)
            Dim sFpNo2 As String = DHead.Rows(0)("FPNo").ToString.Substring(4)

            ' A status of "N" switches the form to the "delete" state; the receipt check on the
            ' details can also switch to it later.
            If DHead.Rows(0)("Status").ToString = "N" Then stateEntry = "delete"

            CbPostPeriod.SelectedValue = DHead.Rows(0)("PostPer")

            ' APARFLAG decides which party fills the address block: "AP" reads the supplier by the
            ' "SupplierrCode" column, and "AR" reads the customer. Any other value leaves the
            ' address and party boxes untouched.
            If DHead.Rows(0)("APARFLAG") = "AP" Then
                RdAP.Checked = True
                CbSupplier.SelectedValue = DHead.Rows(0)("SupplierrCode")

                ' The lookup uses the combo's SelectedValue after assignment rather than the raw
                ' header value, so it only finds a supplier the bound list contains.
                Dim dt As DataTable = ac03.FindSupplier(CbSupplier.SelectedValue)
                If dt.Rows.Count > 0 Then
                    If Not IsDBNull(dt.Rows(0)("Address1")) Then TxtAddr1.Text = dt.Rows(0)("Address1")
                    If Not IsDBNull(dt.Rows(0)("Address2")) Then TxtAddr2.Text = dt.Rows(0)("Address2")
                    If Not IsDBNull(dt.Rows(0)("Address3")) Then TxtAddr3.Text = dt.Rows(0)("Address3")
                    If Not IsDBNull(dt.Rows(0)("Address4")) Then TxtAddr4.Text = dt.Rows(0)("Address4")
                    If Not IsDBNull(dt.Rows(0)("City")) Then TxtCity.Text = dt.Rows(0)("City")
                    If Not IsDBNull(dt.Rows(0)("Province")) Then TxtState.Text = dt.Rows(0)("Province")
                    If Not IsDBNull(dt.Rows(0)("PostalCode")) Then TxtZip.Text = dt.Rows(0)("PostalCode")
                    If Not IsDBNull(dt.Rows(0)("Contact")) Then TxtContactName.Text = dt.Rows(0)("Contact")
                    If Not IsDBNull(dt.Rows(0)("IncludeTaxFlag")) Then
                        ' Kept for the VAT of the lines, as GetSupplierDetail and GetCustomerDetail keep it.
                        includeTaxFlag = dt.Rows(0)("IncludeTaxFlag")
                        ' "yes" gives the prefix "010.", while "no" or a null flag gives "070.";
                        ' any other text leaves TxtFPNo1 as it was. In this method the prefix is
                        ' then replaced by sFpNo1 when the header's own FP number is shown.
                        If dt.Rows(0)("IncludeTaxFlag") = "yes" Then
                            TxtFPNo1.Text = "010."
                        ElseIf dt.Rows(0)("IncludeTaxFlag") = "no" Then
                            TxtFPNo1.Text = "070."
                        End If
                    Else
                        If IsDBNull(dt.Rows(0)("IncludeTaxFlag")) Then
                            TxtFPNo1.Text = "070."
                        End If
                    End If
                End If
            ElseIf DHead.Rows(0)("APARFLAG") = "AR" Then
                RdAR.Checked = True
                CbCustomer.SelectedValue = DHead.Rows(0)("CustomerCode")

                ' Same address fill as the AP branch, plus the customer section, which only
                ' customers carry.
                Dim dt As DataTable = ac03.FindCustomer(CbCustomer.SelectedValue)
                If dt.Rows.Count > 0 Then
                    If Not IsDBNull(dt.Rows(0)("Address1")) Then TxtAddr1.Text = dt.Rows(0)("Address1")
                    If Not IsDBNull(dt.Rows(0)("Address2")) Then TxtAddr2.Text = dt.Rows(0)("Address2")
                    If Not IsDBNull(dt.Rows(0)("Address3")) Then TxtAddr3.Text = dt.Rows(0)("Address3")
                    If Not IsDBNull(dt.Rows(0)("Address4")) Then TxtAddr4.Text = dt.Rows(0)("Address4")
                    If Not IsDBNull(dt.Rows(0)("City")) Then TxtCity.Text = dt.Rows(0)("City")
                    If Not IsDBNull(dt.Rows(0)("Province")) Then TxtState.Text = dt.Rows(0)("Province")
                    If Not IsDBNull(dt.Rows(0)("PostalCode")) Then TxtZip.Text = dt.Rows(0)("PostalCode")
                    If Not IsDBNull(dt.Rows(0)("Contact")) Then TxtContactName.Text = dt.Rows(0)("Contact")
                    If Not IsDBNull(dt.Rows(0)("CustomerSection")) Then TxtCustomerSection.Text = dt.Rows(0)("CustomerSection")
                    If Not IsDBNull(dt.Rows(0)("IncludeTaxFlag")) Then
                        includeTaxFlag = dt.Rows(0)("IncludeTaxFlag")
                        If dt.Rows(0)("IncludeTaxFlag") = "yes" Then
                            TxtFPNo1.Text = "010."
                        ElseIf dt.Rows(0)("IncludeTaxFlag") = "no" Then
                            TxtFPNo1.Text = "070."
                        End If
                    Else
                        If IsDBNull(dt.Rows(0)("IncludeTaxFlag")) Then
                            TxtFPNo1.Text = "070."
                        End If
                    End If
                End If
            End If

            CbCurrency.SelectedValue = DHead.Rows(0)("CurrencyCode")

            ' The document type picks the radio button. Only debit notes load a purchase return
            ' number and only credit notes load a sales return number.
            If DHead.Rows(0)("INVDNCNFlag") = "I" Then
                RdInvoice.Checked = True
            ElseIf DHead.Rows(0)("INVDNCNFlag") = "D" Then
                RdDebitNote.Checked = True
                TxtPOReturn.Text = DHead.Rows(0)("PurchaseReturnNo")
            ElseIf DHead.Rows(0)("INVDNCNFlag") = "C" Then
                RdCreditNote.Checked = True
                TxtSlsNoReturn.Text = DHead.Rows(0)("SalesReturnNo")
            End If

            If DHead.Rows(0)("AdjustmentNo") Is DBNull.Value Then
                TxtAdjNo.Text = ""
            Else
                TxtAdjNo.Text = DHead.Rows(0)("AdjustmentNo")
            End If


            ' The year taken from the DN/CN number is used as the combo value, so the year list
            ' must hold two-character values such as "25".
            CbInvoYear.SelectedValue = sYear
            ' The month list's values have no leading zero, so "03" selects value "3".
            CbInvoMonth.SelectedValue = CInt(sMonth).ToString
            TxtInvoNo.Text = sInvoiceNo
            TxtFPNo1.Text = sFpNo1
            TxtFPNo2.Text = sFpNo2
            ' CDate converts the stored dates, which are then shown day first to match the
            ' "dd/MM/yyyy" format the date handlers parse.
            TxtInvoiceDate.Text = CDate(DHead.Rows(0)("InvoiceDate")).ToString("dd/MM/yyyy")
            TxtDueDate.Text = CDate(DHead.Rows(0)("DueDate")).ToString("dd/MM/yyyy")


            CbBankAccount.SelectedValue = DHead.Rows(0)("BankAcct")
            ' Bank name and address come from a separate lookup of the selected account; if it
            ' returns no row, the two boxes keep their previous text.
            Dim dtbank As DataTable = ac03.FindBank(CbBankAccount.SelectedValue)
            If dtbank.Rows.Count > 0 Then
                TxtBankName.Text = dtbank.Rows(0)("BankName")
                txtBankAddress.Text = dtbank.Rows(0)("BankAddress")
            End If

            ' This is the same shared field that CbCurrency_SelectionChangeCommitted and
            ' TxtAmount_Validated set from the currency combo.
            DefaultCurrency = DHead.Rows(0)("CurrencyCode")

            txtTotAmount.Text = FormattingNoDecimalValue(CStr(DHead.Rows(0)("InvoiceAmount")), False, True)
            txtDiscount.Text = FormattingNoDecimalValue(CStr(DHead.Rows(0)("Discount")), False, True)
            txtVat.Text = FormattingNoDecimalValue(CStr(DHead.Rows(0)("VAT")), False, True)

            txtGrandTotal.Text = FormattingNoDecimalValue(CStr(DHead.Rows(0)("TotalAmount")), False, True)


            ' Creator fields are filled only when present. The modified time is read only when
            ' ModUserID is not null, so a row with a user but no ModTimestamp would make CDate
            ' throw.
            If Not DHead.Rows(0)("EntUserID") Is DBNull.Value Then
                txtCreatedUser.Text = DHead.Rows(0)("EntUserID")
            End If
            If Not DHead.Rows(0)("EntTimestamp") Is DBNull.Value Then
                txtCreatedTime.Text = CDate(DHead.Rows(0)("EntTimestamp")).ToString("dd/MM/yyyy HH:mm:ss")
            End If
            If Not IsDBNull(DHead.Rows(0)("ModUserID")) Then
                txtModTime.Text = CDate(DHead.Rows(0)("ModTimestamp")).ToString("dd/MM/yyyy HH:mm:ss")
                txtModUser.Text = DHead.Rows(0)("ModUserID")
            End If
            ' The row-version bytes are kept as a string, decoded with the system's default
            ' encoding, in the form-level timeStamp.
            timeStamp = System.Text.Encoding.Default.GetString(DHead.Rows(0)("Timestamp"))
        End If

        ' Display Entry detail
        If DDetil.Rows.Count > 0 Then
            ' The grid is cleared only when detail rows exist, so an entry with no details leaves
            ' whatever rows the grid already held.
            GridEntry.Rows.Clear()
            AlreadyReceipt = False
            ' Grid row i is added just before it is filled, so grid indexes match detail indexes
            ' one to one.
            For i = 0 To DDetil.Rows.Count - 1
                GridEntry.Rows.Add()
                GridEntry.Rows(i).Cells("SeqNo").Value = DDetil.Rows(i)("InvSeqNo")
                GridEntry.Rows(i).Cells("Description").Value = DDetil.Rows(i)("InvDesc")
                GridEntry.Rows(i).Cells("Amount").Value = FormattingNoDecimalValue(CStr(DDetil.Rows(i)("InvAmount")), False, True)
                ' And evaluates both sides, but a DBNull NextProcess turns into "" through
                ' ToString, so null values pass without error. One non-empty NextProcess on any
                ' line marks the whole entry as already receipted.
                If Not DDetil.Rows(i)("NextProcess") Is DBNull.Value And DDetil.Rows(i)("NextProcess").ToString <> "" Then
                    If AlreadyReceipt = False Then AlreadyReceipt = True
                End If
            Next

            ' The warning and the switch to "delete" happen only when the form came in through the
            ' search state, not in the other states.
            If AlreadyReceipt = True And stateEntry = stateSearch Then
                ShowMessageBox("ALREADYNEXT", "Sales DN/CN", "have Receipt from Customer.")
                stateEntry = "delete"
            End If


            ' Clearing the selection leaves no detail row highlighted once loading ends.
            GridEntry.ClearSelection()
        End If

    End Sub


    Private Sub TxtFPNo2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFPNo2.KeyDown
        ' Enter in the second FP number part moves the user on to the invoice date.
        If e.KeyCode = Keys.Enter Then TxtInvoiceDate.Select()
    End Sub

    Private Sub frmEntry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' While btnSave is enabled, closing is refused with a message, so the user must first
        ' leave edit mode.
        If btnSave.Enabled = True Then
            ShowMessageBox("CANCELEDIT", "", "")
            e.Cancel = True
        End If
    End Sub

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        ' Each click opens a new, modeless report window.
        Dim FrmRpt As New frmReport
        FrmRpt.Show()
    End Sub

    Private Sub TxtAmount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtAmount.KeyPress
        If Not IsNumericOnly(e.KeyChar) Then
            ' Besides what IsNumericOnly accepts, only backspace and "." get through.
            ' Every other key is dropped.
            If e.KeyChar = ControlChars.Back Or e.KeyChar = "." Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user picks a currency, not when GetEdit assigns
    ''' SelectedValue. After the currency changes, any typed amount is reformatted.
    ''' </summary>
    Private Sub CbCurrency_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CbCurrency.SelectionChangeCommitted
        If Not IsNothing(CbCurrency.SelectedValue) Then
            DefaultCurrency = CbCurrency.SelectedValue
            If TxtAmount.Text.Length > 0 Then
                TxtAmount.Text = FormattingNoDecimalValue(TxtAmount.Text, False, True)
            End If
        End If
    End Sub

    Private Sub TxtAmount_Enter(sender As Object, e As EventArgs) Handles TxtAmount.Enter
        ' Dropping the separators lets the user edit the plain number: "1,234,567" becomes
        ' "1234567". TxtAmount_Validated puts the formatting back.
        TxtAmount.Text = TxtAmount.Text.Replace(",", "")
    End Sub

    ''' <summary>
    ''' Same key filter as TxtAmount_KeyPress. A second "." is not blocked here.
    ''' </summary>
    Private Sub txtDiscount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDiscount.KeyPress
        If Not IsNumericOnly(e.KeyChar) Then
            If e.KeyChar = ControlChars.Back Or e.KeyChar = "." Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty amount skips every check. Otherwise a currency must be chosen first, and focus goes
    ''' back to the currency combo if it is missing.
    ''' </summary>
    Private Sub TxtAmount_Validated(sender As Object, e As EventArgs) Handles TxtAmount.Validated
        If TxtAmount.Text.Length > 0 Then
            If Not IsNothing(CbCurrency.SelectedValue) Then
                DefaultCurrency = CbCurrency.SelectedValue
            Else
                ShowMessageBox("MANDATORY", "Currency", "")
                CbCurrency.Select()
                Exit Sub
            End If

            ' Text that is no number (two points, or a point alone) is refused as an amount over
            ' the limit is.
            If Not IsNumeric(TxtAmount.Text) Then
                ShowMessageBox("COMMONMSG", "Amount", "is not a valid number.")
                TxtAmount.Select()
                Exit Sub
            End If
            Dim cAmount As Double = CDbl(TxtAmount.Text)
            ' The cap is 99999999999.99, so 100000000000 is refused; the text stays unformatted
            ' and focus returns to the box for correction.
            If cAmount > 99999999999.99 Then
                ShowMessageBox("COMMONMSG", "Please changed the Amount smaller", "the value is over limit at database defined!")
                TxtAmount.Select()
                Exit Sub
            Else
                TxtAmount.Text = FormattingNoDecimalValue(TxtAmount.Text, False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the settlement term in days for a customer, found only when both the customer and
    ''' its settlement condition have status 'Y'. Single quotes in the code are doubled, so "A'B" is
    ''' sent as "A''B". With no matching row or a null Term the result is 0, which makes the due
    ''' date equal the invoice date; a non-numeric Term makes CDec throw.
    ''' </summary>
    Function getDueDateByCustomerCd(custCd As String) As Decimal
        Dim Sql As String = "SELECT a.SettleTermCode, b.Term FROM MST_Customer a INNER JOIN MST_Settlement_Condition b ON a.SettleTermCode=b.SettleTermCode AND b.Status='Y' WHERE a.Status='Y' AND CustomerCode = '" & Replace(custCd, "'", "''") & "'"
        Dim dt As DataTable = DAL.GetDataTable(Sql)
        getDueDateByCustomerCd = 0
        If dt.Rows.Count > 0 Then
            If Not IsDBNull(dt.Rows(0)("Term")) Then getDueDateByCustomerCd = CDec(dt.Rows(0)("Term").ToString.Trim)
        End If
    End Function

    ''' <summary>
    ''' An invalid customer keeps focus in the combo and stops before any due date or detail work.
    ''' </summary>
    Private Sub CbCustomer_Validated(sender As Object, e As EventArgs) Handles CbCustomer.Validated
        If validateComboBox(CbCustomer, "Customer", "Customer") = False Then
            CbCustomer.Select()
            Exit Sub
        End If

        If Not IsNothing(CbCustomer.SelectedValue) Then
            ' The due date is recalculated only when the invoice date box holds more than its bare
            ' "/  /" separators; a partly typed date makes ParseExact throw.
            If TxtInvoiceDate.Text.Trim <> "/  /" Then
                Dim tanggalInvoice As DateTime
                tanggalInvoice = DateTime.ParseExact(TxtInvoiceDate.Text, "dd/MM/yyyy",
                                       System.Globalization.DateTimeFormatInfo.InvariantInfo)

                Dim newDueDate As DateTime
                Dim dueDate As Decimal = 0.0
                dueDate = getDueDateByCustomerCd(CbCustomer.SelectedValue)
                ' The term is added as days: invoice date 28/02/2024 with a term of 30 gives
                ' 29/03/2024.
                newDueDate = tanggalInvoice.AddDays(dueDate)
                TxtDueDate.Text = newDueDate.ToString("dd/MM/yyyy")
                ' Only the date part becomes the picker's minimum, so no due date earlier than
                ' invoice date plus term can be picked.
                DateTimePicker2.MinDate = New DateTime(newDueDate.Year, newDueDate.Month, newDueDate.Day)
            End If

            If TxtSlsNoReturn.Text.Trim <> "" Then
                'checking SalesReturnNumber with Customer Code
                If Not CheckSalesRetNoByCustomer(TxtSlsNoReturn.Text.Trim, CbCustomer.SelectedValue) Then
                    ShowMessageBox("NOTEXIST", "Customer Code: " + CbCustomer.SelectedValue + " with Sales Return No: " + TxtSlsNoReturn.Text.Trim, "")
                    If CheckSalesRetNo(TxtSlsNoReturn.Text.Trim) = True Then
                        CbCustomer.Select()
                    End If
                End If
            End If
            GetCustomerDetail(CbCustomer.SelectedValue)
        Else
            ' With no customer selected, the address block is emptied instead of loaded.
            ClearAddressDetail()
        End If
    End Sub

    ''' <summary>
    ''' Same due date calculation as CbCustomer_Validated, so changing either the customer or the
    ''' invoice date keeps the due date in step.
    ''' </summary>
    Private Sub TxtInvoiceDate_Validated(sender As Object, e As EventArgs) Handles TxtInvoiceDate.Validated
        If Not IsNothing(CbCustomer.SelectedValue) And TxtInvoiceDate.Text.Trim <> "/  /" Then
            Dim tanggalInvoice As DateTime
            tanggalInvoice = DateTime.ParseExact(TxtInvoiceDate.Text, "dd/MM/yyyy",
                                       System.Globalization.DateTimeFormatInfo.InvariantInfo)

            Dim newDueDate As DateTime
            Dim dueDate As Decimal = 0.0
            dueDate = getDueDateByCustomerCd(CbCustomer.SelectedValue)
            newDueDate = tanggalInvoice.AddDays(dueDate)
            TxtDueDate.Text = newDueDate.ToString("dd/MM/yyyy")

            DateTimePicker2.MinDate = New DateTime(newDueDate.Year, newDueDate.Month, newDueDate.Day)
        Else
            If TxtInvoiceDate.Text.Trim <> "/  /" Then
                ' Without a customer there is no term, so the due-date picker's minimum falls back
                ' to the date of DateTimePicker1.
                DateTimePicker2.MinDate = New DateTime(DateTimePicker1.Value.Year, DateTimePicker1.Value.Month, DateTimePicker1.Value.Day)
            End If
        End If
    End Sub

    Private Sub txtDiscount_Enter(sender As Object, e As EventArgs) Handles txtDiscount.Enter
        txtDiscount.Text = txtDiscount.Text.Replace(",", "")
    End Sub

    Private Sub txtDiscount_Leave(sender As Object, e As EventArgs) Handles txtDiscount.Leave
        ' Leave runs before Validated, so the text is already reformatted when
        ' txtDiscount_Validated recalculates the totals.
        txtDiscount.Text = FormattingNoDecimalValue(txtDiscount.Text.Trim, False, True)
    End Sub

    Private Sub txtDiscount_Validated(sender As Object, e As EventArgs) Handles txtDiscount.Validated
        If validateMandatory(txtDiscount, "Discount") = True Then
            If txtDiscount.Text.Length > 0 Then
                ' Totals are recalculated only when the discount passed the mandatory check and is
                ' not empty.
                HitungTotalDetail()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the next detail sequence number as text, one above the larger of the highest
    ''' InvSeqNo stored for DNCNUmber and the SeqNo of the grid's last row. With a stored maximum of
    ''' 5 and a last grid SeqNo of 7 it returns "8"; with 5 and 3 it returns "6". Only the last grid
    ''' row is compared, not the largest SeqNo anywhere in the grid.
    ''' </summary>
    Function GetSeqNo() As String
        Dim nourutstr As String
        Dim nourutInt As Integer
        Dim nourutCalc As Integer
        Dim nourutMax As Integer
        nourutstr = "1"
        nourutInt = 0
        nourutCalc = 0
        nourutMax = 0
        nourutMax = GridEntry.Rows.Count ' Akumulasi jika data diedit

        Dim sql As String = "select TOP 1 InvSeqNo From ACT_DNCN_Detail WHERE InvoiceNo='" & Replace(DNCNUmber, "'", "''") & "' ORDER BY InvSeqNo DESC"
        Dim dt As DataTable = DAL.GetDataTable(sql)
        If dt.Rows.Count > 0 Then
            ' The stored value goes through Convert.ToUInt32, so a negative or non-numeric
            ' InvSeqNo throws here.
            nourutInt = Convert.ToUInt32(dt.Rows(0)("InvSeqNo").ToString)
            If nourutMax > 0 Then
                ' untuk jika di edit
                If GridEntry.Rows(nourutMax - 1).Cells("SeqNo").Value < nourutInt Then
                    nourutCalc = nourutInt
                Else
                    nourutCalc = GridEntry.Rows(nourutMax - 1).Cells("SeqNo").Value
                End If
            Else
                nourutCalc = nourutInt
            End If
            nourutCalc += 1
            nourutstr = nourutCalc.ToString
        Else
            If nourutMax > 0 Then
                ' With nothing stored, a last grid row whose SeqNo is not above 0 leaves
                ' nourutCalc at 0, so the result is "1".
                If GridEntry.Rows(nourutMax - 1).Cells("SeqNo").Value > 0 Then
                    nourutCalc = GridEntry.Rows(nourutMax - 1).Cells("SeqNo").Value
                End If
                nourutInt = nourutCalc + 1
                nourutstr = nourutInt.ToString
            Else
                nourutstr = "1"
            End If
        End If
        Return nourutstr
    End Function

    Private Sub CbSupplier_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbSupplier.Validated
        ' A blank supplier exits without validation, unlike CbCustomer_Validated, which validates
        ' even an empty customer.
        If CbSupplier.Text.Trim = "" Then Exit Sub
        If validateComboBox(CbSupplier, "Supplier", "Supplier") = False Then
            CbSupplier.Select()
            Exit Sub
        End If

        If TxtPOReturn.Text.Trim <> "" Then
            'checking PurchaseReturnNumber with Supplier Code
            If Not CheckPurchRetNoBySupplier(TxtPOReturn.Text.Trim, CbSupplier.SelectedValue) Then
                ' As on the customer side, focus returns to the supplier only when the purchase
                ' return number exists on its own, and the supplier details are loaded in either
                ' case.
                ShowMessageBox("NOTEXIST", "Supplier Code: " + CbSupplier.SelectedValue + " with Purchase Return No " + TxtPOReturn.Text.Trim, "")
                If CheckPurchRetNo(TxtPOReturn.Text.Trim) = True Then
                    CbSupplier.Select()
                End If
            End If
        End If
        GetSupplierDetail(CbSupplier.SelectedValue)
    End Sub


    ''' <summary>
    ''' Each time the list opens it is reloaded from the master table, so newly added suppliers
    ''' appear. The code chosen before the reload is then selected again.
    ''' </summary>
    Private Sub CbSupplier_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles CbSupplier.DropDown
        Dim selectedval As String = ""
        If Not IsNothing(CbSupplier.SelectedValue) Then
            selectedval = CbSupplier.SelectedValue
        End If

        CbSupplier.DataSource = mst.GetMstSupplier()
        CbSupplier.DisplayMember = "SupplierName"
        CbSupplier.ValueMember = "SupplierCode"

        CbSupplier.SelectedValue = selectedval
    End Sub


    ''' <summary>
    ''' Same reload as CbSupplier_DropDown, keeping the customer that was selected.
    ''' </summary>
    Private Sub CbCustomer_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles CbCustomer.DropDown
        Dim selectedval As String = ""
        If Not IsNothing(CbCustomer.SelectedValue) Then
            selectedval = CbCustomer.SelectedValue
        End If

        CbCustomer.DataSource = mst.GetMstCustomer()
        CbCustomer.DisplayMember = "CustomerName"
        CbCustomer.ValueMember = "CustomerCode"

        CbCustomer.SelectedValue = selectedval
    End Sub

    ''' <summary>
    ''' Enter runs the same checks as CbSupplier_Validated and then sends Tab. Moving focus away can
    ''' raise CbSupplier_Validated, so these checks and the detail load may run a second time.
    ''' </summary>
    Private Sub CbSupplier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CbSupplier.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbSupplier, "Supplier", "Supplier") = True Then
                If TxtPOReturn.Text.Trim <> "" Then
                    'checking PurchaseReturnNumber with Supplier Code
                    If Not CheckPurchRetNoBySupplier(TxtPOReturn.Text.Trim, CbSupplier.SelectedValue) Then
                        ShowMessageBox("NOTEXIST", "Supplier Code: " + CbSupplier.SelectedValue + " with Purchase Return No " + TxtPOReturn.Text.Trim, "")
                        If CheckPurchRetNo(TxtPOReturn.Text.Trim) = True Then
                            CbSupplier.Select()
                        End If
                    End If
                End If
                GetSupplierDetail(CbSupplier.SelectedValue)

                System.Windows.Forms.SendKeys.Send("{TAB}")
            End If
        End If

    End Sub

End Class
