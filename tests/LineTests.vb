''' <summary>
''' Covers the line grid of a new note: adding, selecting, updating and removing lines, refusing bad
''' amounts, and keeping total, VAT and grand total in step with the lines and the discount. The
''' second test repeats a one-line note for three parties to show which of them carry VAT.
''' </summary>
Public Class LineTests

    ''' <summary>
    ''' Returns amount total, VAT and grand total in that order, as the assertions compare them.
    ''' </summary>
    Private Shared Function Totals() As String()
        Return {Entry.txtTotAmount.Text, Entry.txtVat.Text, Entry.txtGrandTotal.Text}
    End Function

    <Fact>
    Public Sub Lines_AddUpdateRemoveAndRecomputeTheTotalsWithVAT()
        Dim shown As List(Of String) = Ui.Run("USER1", Sub()
            Search.Show()
            Click(Search.btnNew)
            FillHeader("C001")
            AddLine("A", "100000")
            AddLine("B", "50000")
            ' Lines are numbered in the order they are added.
            Assert.Equal({"1", "2"}, Entry.GridEntry.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("SeqNo").Value)))
            ' 100000 + 50000 = 150000, VAT at 10% is 15000, and the grand total is 165000.
            Assert.Equal({"150,000", "15,000", "165,000"}, Totals())
            Entry.GridEntry.CurrentCell = Entry.GridEntry.Rows(0).Cells("Description")
            Raise(Entry.GridEntry, "OnCellClick", New DataGridViewCellEventArgs(1, 0))
            ' A cell click loads that line's number, description and amount into the edit boxes.
            Assert.Equal({"1", "A", "100,000"}, {Entry.TxtSeqNo.Text, Entry.TxtDescription.Text, Entry.TxtAmount.Text})
            Entry.TxtAmount.Text = "200000"
            Enter(Entry.TxtAmount)
            Click(Entry.btnUpdate)
            ' The updated line is marked U in Stats.
            Assert.Equal({"200,000", "U"}, {Entry.GridEntry.Rows(0).Cells("Amount").Value, Entry.GridEntry.Rows(0).Cells("Stats").Value})
            ' 200000 + 50000 = 250000, VAT 25000, grand total 275000.
            Assert.Equal({"250,000", "25,000", "275,000"}, Totals())
            Entry.GridEntry.Rows(1).Selected = True
            Click(Entry.btnRemove)
            ' On an unsaved note, Remove drops the row outright.
            Assert.Equal(1, Entry.GridEntry.Rows.Count)
            ' Text that is no number is refused by the box, by Add and by Update; as a discount it counts as zero.
            AddLine("Two points", "1.2.3")
            Raise(Entry.GridEntry, "OnCellClick", New DataGridViewCellEventArgs(1, 0))
            Entry.TxtAmount.Select()
            Entry.TxtAmount.Text = "."
            Click(Entry.btnUpdate)
            ' Still one line at 200,000: neither "1.2.3" was added nor "." taken by Update.
            Assert.Equal({"1", "200,000"}, {Entry.GridEntry.Rows.Count.ToString, Entry.GridEntry.Rows(0).Cells("Amount").Value})
            Entry.TxtAmount.Text = "200000"
            Click(Entry.btnUpdate)
            Entry.txtDiscount.Text = "1.2.3"
            Enter(Entry.txtDiscount)
            ' The unreadable discount becomes 0, so VAT is 10% of the full 200000.
            Assert.Equal({"0", "200,000", "20,000", "220,000"}, {Entry.txtDiscount.Text}.Concat(Totals()))
            Entry.txtDiscount.Text = "50000"
            Enter(Entry.txtDiscount)
            ' With a discount of 50000, the amount total stays 200,000. VAT is taken on 150000
            ' (15000), and the grand total is 150000 + 15000 = 165000.
            Assert.Equal({"200,000", "15,000", "165,000"}, Totals())
            AddLine("Too much", "100000000000")
            ' An amount beyond the database limit is refused and the grid keeps one row.
            Assert.Equal(1, Entry.GridEntry.Rows.Count)
            Click(Entry.btnUpdate)
        End Sub)
        Assert.Contains("Amount is not a valid number.", shown)
        Assert.Contains("Please changed the Amount smaller the value is over limit at database defined!", shown)
        Assert.Equal("No data selected.", shown.Last())
    End Sub

    <Fact>
    Public Sub Lines_CarryVATOnlyForAPartyWhoseTaxFlagIsNotN()
        Ui.Run("USER1", Sub()
            Search.Show()
            For Each party As String In {"C002", "S002", "C001"}
                Click(Search.btnNew)
                FillHeader(party)
                AddLine("A", "1000")
                ' 1000 carries 100 VAT for C001 and none for C002 or S002.
                Assert.Equal(If(party = "C001", 100D, 0D), CDec(Entry.txtVat.Text))
                Click(Entry.btnCancel)
            Next
        End Sub)
    End Sub

End Class
