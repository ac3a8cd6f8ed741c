''' <summary>
''' Exercises editing, saving, deleting and cancelling seeded notes through the entry form, each
''' inside Ui.Run under one user, then checks both the form and the stored rows. Editing unlocks
''' only the bank, discount and line controls. A removed line stays marked until save. Saving writes
''' the new totals and the modifying user. When the header row is rewritten between opening and
''' saving or deleting, both actions answer with the multiuser message and store nothing. Delete
''' sets header and lines to status N, and Cancel returns either to the viewed note or to an empty
''' form.
''' </summary>
Public Class ChangeTests

    <Fact>
    Public Sub Edit_ChangesOnlyBankDiscountAndLinesAndSavesThem()
        Dim shown As List(Of String) = Ui.Run("USER1", Sub()
            Open("DCN2612001")
            Click(Entry.btnEdit)
            ' In edit mode only the bank account, discount, line amount and Add controls unlock.
            Assert.True(Entry.CbBankAccount.Enabled And Entry.txtDiscount.Enabled And Entry.TxtAmount.Enabled And Entry.btnAdd.Enabled)
            ' Period, currency, invoice date, AP/AR choice and party stay locked, so an edit
            ' cannot move the note to another party or period.
            Assert.False(Entry.CbPostPeriod.Enabled Or Entry.CbCurrency.Enabled Or Entry.TxtInvoiceDate.Enabled Or Entry.RdAR.Enabled Or Entry.CbCustomer.Enabled)
            Pick(Entry.CbBankAccount, "BCA-001")
            Entry.GridEntry.Rows(0).Selected = True
            Click(Entry.btnRemove)
            ' On a stored note, Remove does not drop the row: the row header shows X and Stats
            ' becomes D until the save.
            Assert.Equal({"X", "D"}, {Entry.GridEntry.Rows(0).HeaderCell.Value, Entry.GridEntry.Rows(0).Cells("Stats").Value})
            AddLine("Replacement", "300000")
            Entry.txtDiscount.Text = "25000"
            Enter(Entry.txtDiscount)
            Click(Entry.btnSave)
            ' After saving, the grid is reloaded with the remaining lines only, so the D row
            ' disappears and Save turns off.
            Assert.Equal({"Replacement"}, Entry.GridEntry.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Description").Value)))
            Assert.False(Entry.btnSave.Enabled)
            Dim header As DataRow = Query("SELECT * FROM ACT_DNCN_Header WHERE InvoiceNo = 'DCN2612001'").Rows(0)
            ' Worked numbers: the only remaining line gives an invoice amount of 300000, the
            ' discount is 25000 and VAT is 0 for this note, so the total is 300000 − 25000 + 0 =
            ' 275000.
            Assert.Equal({"BCA-001", "Bank Central Asia", "300000", "25000", "0", "275000", "USER1"},
                         {header("BankAcct"), header("BankName"), CDec(header("InvoiceAmount")).ToString("0"), CDec(header("Discount")).ToString("0"),
                          CDec(header("VAT")).ToString("0"), CDec(header("TotalAmount")).ToString("0"), header("ModUserID")})
            Assert.Equal({"1 N", "2 Y"}, Query("SELECT InvSeqNo, Status FROM ACT_DNCN_Detail WHERE InvoiceNo = 'DCN2612001' ORDER BY InvSeqNo").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1)))
        End Sub)
        Assert.Equal({"Data has been updated."}, shown)
    End Sub

    <Fact>
    Public Sub SaveAndDelete_OfANoteChangedMeanwhileAnswerMultiuserAndChangeNothing()
        Dim shown As List(Of String) = Ui.Run("USER1", Sub()
            Open("DCN2611001")
            Click(Entry.btnEdit)
            Entry.txtDiscount.Text = "1"
            Enter(Entry.txtDiscount)
            ' Setting Contact to itself changes no value, yet the save that follows is still
            ' treated as a change by another user.
            DAL.runExecuteQuery("UPDATE ACT_DNCN_Header SET Contact = Contact WHERE InvoiceNo = 'DCN2611001'")
            DAL.transacResult = True ' as after an earlier save in this session
            Click(Entry.btnSave)
            ' Save stays enabled because the refused save leaves the form in edit mode.
            Assert.True(Entry.btnSave.Enabled)
            Click(Entry.btnCancel)
            ' The row is touched again after Cancel so that the delete meets the same conflict.
            DAL.runExecuteQuery("UPDATE ACT_DNCN_Header SET Contact = Contact WHERE InvoiceNo = 'DCN2611001'")
            Click(Entry.btnDelete)
        End Sub)
        ' Only two messages appear and no delete confirmation, so the conflict check answers
        ' before the delete would ask.
        Assert.Equal({"Data has been changed by another user. Please reload it.", "Data has been changed by another user. Please reload it."}, shown)
        ' The discount typed as 1 was not stored: the note keeps 100000 and status Y.
        Assert.Equal("100000 Y", Query("SELECT Discount, Status FROM ACT_DNCN_Header WHERE InvoiceNo = 'DCN2611001'").Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0)).ToString("0") & " " & r(1)).Single())
    End Sub

    <Fact>
    Public Sub Delete_AfterConfirmationMarksTheNoteInactive()
        Dim shown As List(Of String) = Ui.Run("ADMIN", Sub()
            Open("DCN2612002")
            Click(Entry.btnDelete)
            ' Ui answers the confirmation with Yes; the form then empties and Edit and Delete turn
            ' off.
            Assert.Equal({"", "0"}, {Entry.TxtInvoNo.Text, Entry.GridEntry.Rows.Count.ToString})
            Assert.False(Entry.btnEdit.Enabled Or Entry.btnDelete.Enabled)
            Search.TxtInvoiceNo.Text = "DCN2612002"
            Click(Search.btnSearch)
            ' The search as ADMIN still lists the deleted note and labels it Inactive.
            Assert.Equal("Inactive", Search.GridSearch.Rows(0).Cells("colStatus").Value)
        End Sub)
        Assert.Equal({"Delete this data?", "Data has been deleted."}, shown)
        ' The UNION ALL gives the header status first and then one detail status, since this note
        ' has one line.
        Assert.Equal({"N", "N"}, Query("SELECT Status FROM ACT_DNCN_Header WHERE InvoiceNo = 'DCN2612002' UNION ALL SELECT Status FROM ACT_DNCN_Detail WHERE InvoiceNo = 'DCN2612002'").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Sub

    <Fact>
    Public Sub Cancel_GoesBackToTheNoteOnViewOrToAnEmptyForm()
        Ui.Run("USER1", Sub()
            Open("DCN2611001")
            Click(Entry.btnEdit)
            Entry.txtDiscount.Text = "5"
            Click(Entry.btnCancel)
            ' Cancel reloads the stored discount of 100000, shown with a thousands separator.
            Assert.Equal("100,000", Entry.txtDiscount.Text)
            Assert.True(Entry.btnEdit.Enabled And Not Entry.btnSave.Enabled And Not Entry.txtDiscount.Enabled)
            Click(Entry.btnNew)
            Click(Entry.btnCancel)
            ' Cancel on a new note clears the form instead of returning to the note that was open
            ' before.
            Assert.Equal({"", ""}, {Entry.TxtAddr1.Text, Entry.txtDiscount.Text})
            Assert.False(Entry.btnEdit.Enabled Or Entry.btnSave.Enabled)
        End Sub)
    End Sub

End Class
