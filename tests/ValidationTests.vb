''' <summary>
''' Checks that the entry and search forms refuse bad input in place and that a multi-statement save
''' is all-or-nothing. Each test drives the forms inside Ui.Run, whose returned list holds the
''' messages shown to the user, and then compares that list with the expected texts. Accepted inputs
''' add no message.
''' </summary>
Public Class ValidationTests

    <Fact>
    Public Sub Validation_EmptyMandatoryFieldUnknownComboTextAndBadDateAreRefusedInPlace()
        Dim shown As List(Of String) = Ui.Run("USER1", Sub()
            Search.Show()
            Click(Search.btnNew)
            Entry.CbPostPeriod.Text = ""
            Enter(Entry.CbPostPeriod)
            ' A blank mandatory period keeps focus on the combo, so the user cannot move on.
            Assert.Same(Entry.CbPostPeriod, Entry.ActiveControl)
            Entry.CbPostPeriod.Text = "209912"
            Enter(Entry.CbPostPeriod)
            ' After the unknown period 209912 is refused, an existing period is accepted and
            ' becomes the selected value.
            Entry.CbPostPeriod.Text = "202612"
            Enter(Entry.CbPostPeriod)
            Assert.Equal("202612", Entry.CbPostPeriod.SelectedValue)
            ' Lower-case "usd" still resolves to code USD and is redisplayed as its name.
            Entry.CbCurrency.Text = "usd"
            Enter(Entry.CbCurrency)
            Assert.Equal({"USD", "US Dollar"}, {Entry.CbCurrency.SelectedValue, Entry.CbCurrency.Text})
            ' February has no 31st, so focus stays on the date box.
            Entry.TxtInvoiceDate.Text = "31/02/2026"
            Enter(Entry.TxtInvoiceDate)
            Assert.Same(Entry.TxtInvoiceDate, Entry.ActiveControl)
            ' The empty From box passes validation; only the month-13 value below adds a message.
            Raise(Search.TxtInvoiceDateFrom, "OnValidated", EventArgs.Empty)
            Search.TxtInvoiceDateFrom.Text = "01/13/2026"
            Raise(Search.TxtInvoiceDateFrom, "OnValidated", EventArgs.Empty)
        End Sub)
        Assert.Equal({"Posting Period must be filled.", "209912 does not exist.", "Invoice Date is not a valid date (dd/MM/yyyy).",
                      "Invoice Date From is not a valid date (dd/MM/yyyy)."}, shown)
    End Sub

    <Fact>
    Public Sub SavingInOneTransaction_AFailingStatementUndoesTheOthersAndIsShown()
        Dim shown As List(Of String) = Ui.Run("USER1", Sub()
            ' The second statement fails because ADMIN already exists, which is the UNIQUE error
            ' checked below. The unchanged name shows the first UPDATE was rolled back too.
            DAL.executeMultiQuery(New List(Of String) From {"UPDATE SYS_Program SET ProgramName = 'Changed'", "INSERT INTO SYS_User (UserID) VALUES ('ADMIN')"})
            Assert.False(DAL.transacResult)
        End Sub)
        Assert.Contains("UNIQUE", shown.Single())
        Assert.Equal("Debit / Credit Note", Query("SELECT ProgramName FROM SYS_Program").Rows(0)(0))
    End Sub

End Class
