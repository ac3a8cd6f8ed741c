''' <summary>
''' Covers starting and saving new notes. New, from either window, opens an empty editable note set
''' to the current year and month. Saving an AR credit note and then an AP debit note gives the next
''' two numbers after the highest existing one under this month's prefix. It writes the header and
''' lines, and the search grid lists the note. A save with no lines, or with no bank account, is
''' refused with a message.
''' </summary>
Public Class NewNoteTests

    ''' <summary>
    ''' Formats a stored amount with two decimals so amounts compare as text whatever scale the
    ''' column returns.
    ''' </summary>
    Private Shared Function Money(ByVal value As Object) As String
        Return CDec(value).ToString("0.00")
    End Function

    <Fact>
    Public Sub New_FromTheSearchWindowAndFromTheEntryFormOpensAnEmptyNoteForThisMonth()
        Dim shown As List(Of String) = Ui.Run("USER1", Sub()
            Search.Show()
            Click(Search.btnNew)
            Assert.True(Entry.Visible)
            ' The year box holds the two-digit year and the month box the month number without a
            ' leading zero.
            Assert.Equal({Date.Now.ToString("yy"), Date.Now.Month.ToString}, {Entry.CbInvoYear.SelectedValue, Entry.CbInvoMonth.SelectedValue})
            Assert.True(Entry.btnSave.Enabled And Entry.CbPostPeriod.Enabled And Entry.RdInvoice.Checked And Not Entry.btnNew.Enabled)
            Click(Entry.btnCancel)
            Open("DCN2611001")
            Click(Entry.btnNew)
            ' New from an opened note clears party, address, number and lines and resets the month
            ' to the current one.
            Assert.Equal({"", "", "", Date.Now.Month.ToString}, {Entry.TxtAddr1.Text, Entry.TxtInvoNo.Text, Entry.CbCustomer.Text, Entry.CbInvoMonth.SelectedValue})
            Assert.Equal(0, Entry.GridEntry.Rows.Count)
            Assert.True(Entry.btnSave.Enabled And Entry.TxtInvoiceDate.Enabled And Not Entry.btnEdit.Enabled)
        End Sub)
        ' Neither path shows a message.
        Assert.Empty(shown)
    End Sub

    <Fact>
    Public Sub Save_ANewARCreditNoteAndANewAPDebitNoteUnderTheNextNumbers()
        ' "DCN" plus a two-digit year and month always gives 7 characters, which is why
        ' Substring(7) is the sequence part of a number.
        Dim prefix As String = "DCN" & Date.Now.ToString("yyMM")
        Dim shown As List(Of String) = Ui.Run("USER1", Sub()
            ' One pooled connection: a save that leaves its own open cannot finish.
            ConnectionString &= ";Max Pool Size=1;Connect Timeout=3"
            Dim before As Integer = Query("SELECT InvoiceNo FROM ACT_DNCN_Header WHERE InvoiceNo LIKE '" & prefix & "%'").Rows.Count
            Dim last As Object = Query("SELECT MAX(InvoiceNo) AS n FROM ACT_DNCN_Header WHERE InvoiceNo LIKE '" & prefix & "%'").Rows(0)("n")
            ' Worked: if the highest is DCN2612004, "004" gives 4 and the next is 5; with no note
            ' under the prefix, numbering starts at 1.
            Dim expected As Integer = If(IsDBNull(last), 1, CInt(CStr(last).Substring(7)) + 1)
            For Each ap As Boolean In {False, True}
                Search.Show()
                Click(Search.btnNew)
                FillHeader(If(ap, "S002", "C001"))
                AddLine("First line", If(ap, "1000.5", "150000"))
                AddLine("Second line", If(ap, "20", "50000"))
                Click(Entry.btnSave)
                ' The AR note, saved first, takes the expected number and the AP note the one
                ' after, padded to three digits: 5 becomes "005".
                Dim number As String = prefix & (expected + If(ap, 1, 0)).ToString("000")
                ' DNCNUmber holds the full number after the save, while the number box shows only
                ' the sequence part.
                Assert.Equal(number, DNCNUmber)
                Assert.Equal(number.Substring(7), Entry.TxtInvoNo.Text)
                Assert.False(Entry.btnSave.Enabled)
                Assert.Contains(number, Search.GridSearch.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("InvoiceNo").Value)))
                Dim header As DataRow = Query("SELECT * FROM ACT_DNCN_Header WHERE InvoiceNo = '" & number & "'").Rows(0)
                Dim lines As DataTable = Query("SELECT InvSeqNo, InvDesc, InvAmount FROM ACT_DNCN_Detail WHERE InvoiceNo = '" & number & "' ORDER BY InvSeqNo")
                If ap Then
                    ' The FP number is the supplier's prefix followed by the "0200" typed by
                    ' FillHeader. VAT is 0 for S002, so the total is 1000.50 + 20 = 1020.50.
                    Assert.Equal({"AP", "S002", "UD Tani Makmur", "D", "PR-002", "USD", "070.0200", "1020.50", "0.00", "1020.50"},
                                 {header("APARFLAG"), header("SupplierrCode"), header("SupplierrName"), header("INVDNCNFlag"), header("PurchaseReturnNo"),
                                  header("CurrencyCode"), header("FPNo"), Money(header("InvoiceAmount")), Money(header("VAT")), Money(header("TotalAmount"))})
                    Assert.Equal({"1 First line 1000.50", "2 Second line 20.00"}, lines.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & Money(r(2))))
                Else
                    ' 150000 + 50000 = 200000, VAT at 10% is 20000, and the total is 220000.
                    Assert.Equal({"AR", "C001", "PT Maju Jaya", "C", "SR-001", "IDR", "010.0200", "200000.00", "20000.00", "220000.00"},
                                 {header("APARFLAG"), header("CustomerCode"), header("CustomerName"), header("INVDNCNFlag"), header("SalesReturnNo"),
                                  header("CurrencyCode"), header("FPNo"), Money(header("InvoiceAmount")), Money(header("VAT")), Money(header("TotalAmount"))})
                    Assert.Equal({"1 First line 150000.00", "2 Second line 50000.00"}, lines.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & Money(r(2))))
                    ' FillHeader types a due date only for AP notes. For C001, validating the
                    ' invoice date sets the due date 30 days later.
                    Assert.Equal({"15/12/2026", "14/01/2027", "Jl. Sudirman 10"}, {Entry.TxtInvoiceDate.Text, Entry.TxtDueDate.Text, Entry.TxtAddr1.Text})
                End If
            Next
            ' Exactly two notes were added under the prefix, one for each pass.
            Assert.Equal(before + 2, Query("SELECT InvoiceNo FROM ACT_DNCN_Header WHERE InvoiceNo LIKE '" & prefix & "%'").Rows.Count)
        End Sub)
        Assert.Equal({"Data has been added.", "Data has been added."}, shown)
    End Sub

    <Fact>
    Public Sub Save_IsBlockedWhileAMandatoryFieldIsEmpty()
        Dim shown As List(Of String) = Ui.Run("USER1", Sub()
            Search.Show()
            Click(Search.btnNew)
            FillHeader("C001")
            ' The first save has a full header but no lines and is refused with the detail
            ' message.
            Click(Entry.btnSave)
            Entry.CbBankAccount.SelectedIndex = -1
            Entry.CbBankAccount.Text = ""
            AddLine("Only line", "1000")
            Click(Entry.btnSave)
            Assert.True(Entry.btnSave.Enabled)
            ' With a line present, the second save fails on the empty bank account and moves focus
            ' to that box.
            Assert.Same(Entry.CbBankAccount, Entry.ActiveControl)
        End Sub)
        Assert.Equal({"Data Detail does not exist.", "Bank Account must be filled."}, shown)
    End Sub

End Class
