''' <summary>
''' Checks the search window's filters, its answer when nothing matches, and what admins see that
''' users don't. Found runs one search in a fresh Ui.Run and returns the chosen column of every
''' listed row. Filters that can also match notes added by other tests are narrowed to the seeded
''' numbers before comparing.
''' </summary>
Public Class SearchTests

    ''' <summary>Searches in a new search window with the filters set; returns the note numbers listed.</summary>
    Private Shared Function Found(ByVal user As String, ByVal setFilters As Action, Optional ByVal column As String = "InvoiceNo") As List(Of String)
        Dim listed As New List(Of String)
        Ui.Run(user, Sub()
                         Search.Show()
                         setFilters()
                         Click(Search.btnSearch)
                         listed.AddRange(Search.GridSearch.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(column).Value)))
                     End Sub)
        Return listed
    End Function

    <Fact>
    Public Sub Search_EachFilterListsOnlyTheMatchingNotes()
        ' Keeps the seeded notes, those starting with DCN26110 plus DCN2612001, so notes saved by
        ' other tests cannot change the result.
        Dim seeded As Func(Of String, Boolean) = Function(n) n.StartsWith("DCN26110") Or n = "DCN2612001"
        ' The partial number 2611001 still finds DCN2611001, so the number filter matches part of
        ' the number.
        Assert.Equal({"DCN2611001"}, Found("ADMIN", Sub() Search.TxtInvoiceNo.Text = "2611001"))
        Assert.Equal({"DCN2612001"}, Found("ADMIN", Sub() Search.CbPostPeriod.SelectedValue = "202612").Where(seeded))
        ' The date range returns these two notes in this order.
        Assert.Equal({"DCN2611002", "DCN2611003"}, Found("ADMIN", Sub()
                                                                     Search.TxtInvoiceDateFrom.Text = "10/11/2026"
                                                                     Search.TxtInvoiceDateTo.Text = "20/11/2026"
                                                                 End Sub))
        Assert.Equal({"DCN2611001"}, Found("ADMIN", Sub() Search.CbCustomer.SelectedValue = "C001").Where(seeded))
        Assert.Equal({"DCN2611002"}, Found("ADMIN", Sub() Search.CbSupplier.SelectedValue = "S002").Where(seeded))
        ' The currency column shows code and name together; Distinct folds the many matching rows
        ' into one.
        Assert.Equal({"USD - US Dollar"}, Found("ADMIN", Sub() Search.CbCurrency.SelectedValue = "USD", "Currency").Distinct())
    End Sub

    <Fact>
    Public Sub Search_WithNoMatchAnswersNotFound()
        Dim shown As List(Of String) = Ui.Run("ADMIN", Sub()
                                                           Search.Show()
                                                           Search.TxtInvoiceNo.Text = "NOSUCHNOTE"
                                                           Click(Search.btnSearch)
                                                           ' No match leaves the grid empty and shows a single
                                                           ' message.
                                                           Assert.Equal(0, Search.GridSearch.Rows.Count)
                                                       End Sub)
        Assert.Equal({"Data not found."}, shown)
    End Sub

    <Fact>
    Public Sub Search_ShowsStatusAndInactiveNotesToAdminsOnly()
        For Each user As String In {"ADMIN", "USER1"}
            Ui.Run(user, Sub()
                             Search.Show()
                             ' The partial number DCN26110 lists every seeded note of that prefix.
                             Search.TxtInvoiceNo.Text = "DCN26110"
                             Click(Search.btnSearch)
                             Dim rows = Search.GridSearch.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) CStr(r.Cells("InvoiceNo").Value), Function(r) r.Cells("colStatus").Value)
                             ' Only ADMIN sees the status column.
                             Assert.Equal(user = "ADMIN", Search.GridSearch.Columns("colStatus").Visible)
                             ' The inactive note DCN2611003 is listed for ADMIN only, labelled
                             ' Inactive.
                             Assert.Equal(user = "ADMIN", rows.ContainsKey("DCN2611003"))
                             If user = "ADMIN" Then Assert.Equal("Inactive", rows("DCN2611003"))
                         End Sub)
        Next
    End Sub

End Class
