''' <summary>
''' Checks how the header lookups on a new note fill the fields that depend on them. Choosing AP or
''' AR enables only the matching party box and clears the other party's data. A party pick fills
''' address, contact and the FP number prefix. A return number is checked against the chosen party;
''' when it belongs to another active party, that party replaces the pick, and a return of an
''' inactive party is refused. The adjustment number, invoice date and bank account fill the amount,
''' due date and bank details.
''' </summary>
Public Class HeaderLookupTests

    ''' <summary>
    ''' Every test starts its note from the search window's New button, as a user would.
    ''' </summary>
    Private Shared Sub NewNote()
        Search.Show()
        Click(Search.btnNew)
    End Sub

    <Fact>
    Public Sub Lookups_APAndARSwitchThePartyBoxAndFillAddressContactAndFPPrefix()
        Ui.Run("USER1", Sub()
            NewNote()
            Entry.RdAP.Checked = True
            Assert.True(Entry.CbSupplier.Enabled And Not Entry.CbCustomer.Enabled)
            Pick(Entry.CbSupplier, "S001")
            ' A supplier pick fills address, city, zip, contact and the first part of the FP
            ' number.
            Assert.Equal({"Jl. Industri 1", "Bekasi", "17520", "Hendra", "010."}, {Entry.TxtAddr1.Text, Entry.TxtCity.Text, Entry.TxtZip.Text, Entry.TxtContactName.Text, Entry.TxtFPNo1.Text})
            Pick(Entry.CbSupplier, "S002")
            ' The FP prefix follows the party, so picking another supplier replaces it.
            Assert.Equal("070.", Entry.TxtFPNo1.Text)
            Entry.RdAR.Checked = True
            Assert.True(Entry.CbCustomer.Enabled And Not Entry.CbSupplier.Enabled)
            ' Switching to AR clears the supplier and the address it filled.
            Assert.Equal({"", ""}, {Entry.CbSupplier.Text, Entry.TxtAddr1.Text})
            Pick(Entry.CbCustomer, "C002")
            Assert.Equal({"Jl. Pemuda 7", "EXPORT", "Sari", "070."}, {Entry.TxtAddr1.Text, Entry.TxtCustomerSection.Text, Entry.TxtContactName.Text, Entry.TxtFPNo1.Text})
        End Sub)
    End Sub

    <Fact>
    Public Sub Lookups_AReturnNumberNotThePartysAnswersNotExistAndAdoptsTheReturnsParty()
        Dim shown As List(Of String) = Ui.Run("USER1", Sub()
            NewNote()
            Entry.RdAP.Checked = True
            Pick(Entry.CbSupplier, "S001")
            Entry.RdDebitNote.Checked = True
            Entry.TxtPOReturn.Text = "PR-002"
            Enter(Entry.TxtPOReturn)
            ' After the mismatch message, focus stays in the return number box.
            Assert.Same(Entry.TxtPOReturn, Entry.ActiveControl)
            Pick(Entry.CbSupplier, "S001")
            ' Picking S001 again while PR-002 is entered repeats the message. The return's own
            ' supplier S002 and its address are then taken instead.
            Assert.Equal({"S002", "Jl. Raya Bogor 22"}, {Entry.CbSupplier.SelectedValue, Entry.TxtAddr1.Text})
            Entry.RdAR.Checked = True
            Entry.RdCreditNote.Checked = True
            Entry.TxtSlsNoReturn.Text = "SR-002"
            Pick(Entry.CbCustomer, "C001")
            ' The AR side works the same way: picking C001 with SR-002 entered answers with the
            ' sales-return message and switches to C002.
            Assert.Equal({"C002", "Jl. Pemuda 7"}, {Entry.CbCustomer.SelectedValue, Entry.TxtAddr1.Text})
            ' A return of an inactive party, who is not in the list, is not taken.
            DAL.runExecuteQuery("INSERT INTO MST_Supplier (SupplierCode, SupplierName, Status) VALUES ('S009', 'CV Tutup', 'N')")
            DAL.runExecuteQuery("INSERT INTO MST_Customer (CustomerCode, CustomerName, Status) VALUES ('C009', 'PT Tutup', 'N')")
            DAL.runExecuteQuery("INSERT INTO QC_Purchase_Return VALUES ('PR-009', 'S009'); INSERT INTO QC_Sales_Return VALUES ('SR-009', 'C009')")
            ' Cancel and New start a clean note, so the earlier parties do not carry over into the
            ' inactive-party checks.
            Click(Entry.btnCancel)
            Click(Entry.btnNew)
            Entry.RdAP.Checked = True
            Entry.RdDebitNote.Checked = True
            Entry.TxtPOReturn.Text = "PR-009"
            Enter(Entry.TxtPOReturn)
            Entry.RdAR.Checked = True
            Entry.RdCreditNote.Checked = True
            Entry.TxtSlsNoReturn.Text = "SR-009"
            Enter(Entry.TxtSlsNoReturn)
            ' Neither inactive party is adopted, the party boxes and address stay empty, and the
            ' last two messages say only that the return number does not exist.
            Assert.Equal({"", "", ""}, {Entry.CbSupplier.Text, Entry.CbCustomer.Text, Entry.TxtAddr1.Text})
        End Sub)
        Assert.Equal({"Supplier Code: S001 with Purchase Return No PR-002 does not exist.",
                      "Supplier Code: S001 with Purchase Return No PR-002 does not exist.",
                      "Customer Code: C001 with Sales Return No: SR-002 does not exist.",
                      "Purchase Return No does not exist.", "Sales Return No does not exist."}, shown)
    End Sub

    <Fact>
    Public Sub Lookups_AdjustmentNumberInvoiceDateAndBankAccountFillTheirFields()
        Ui.Run("USER1", Sub()
            NewNote()
            Pick(Entry.CbCurrency, "IDR")
            Entry.RdDebitNote.Checked = True
            Entry.TxtAdjNo.Text = "ADJ-001"
            Enter(Entry.TxtAdjNo)
            ' Enter on a known adjustment number fills the line amount with a thousands separator.
            Assert.Equal("250,000", Entry.TxtAmount.Text)
            Entry.TxtAdjNo.Text = "ADJ-999"
            ' Changing the adjustment number's text, without Enter, already clears the amount.
            Assert.Equal("", Entry.TxtAmount.Text)
            Entry.RdAR.Checked = True
            Pick(Entry.CbCustomer, "C002")
            Entry.TxtInvoiceDate.Text = "01/12/2026"
            Enter(Entry.TxtInvoiceDate)
            ' For this customer the due date expected is 45 days after the invoice date.
            Assert.Equal("15/01/2027", Entry.TxtDueDate.Text)
            Pick(Entry.CbBankAccount, "MDR-002")
            ' Picking a bank account fills its bank name and address.
            Assert.Equal({"Bank Mandiri", "Jl. Gatot Subroto 36, Jakarta"}, {Entry.TxtBankName.Text, Entry.txtBankAddress.Text})
        End Sub)
    End Sub

End Class
