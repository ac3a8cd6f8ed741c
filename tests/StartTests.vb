''' <summary>
''' Starts the program through Globals.Main twice as USER1 and checks the search window it opens and
''' the user log. A timer on the UI thread reads the window's labels after half a second, then
''' closes it so Main returns. Each start leaves one log row with an exit time, and the entry time
''' differs between the starts.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_OpensTheSearchWindowForTheUserAndLogsEachEntryAndExit()
        Dim entries As New List(Of String)
        For start As Integer = 1 To 2
            Dim seen As String = Nothing
            Ui.Run("USER1", Sub()
                                Dim probe As New Timer With {.Interval = 500}
                                AddHandler probe.Tick, Sub()
                                                           probe.Stop()
                                                           seen = Search.lblUserName.Text & "|" & Search.CbCustomer.Items.Count & "|" & Search.lblCurrentTime.Text.Length
                                                           Search.Close()
                                                       End Sub
                                probe.Start()
                                Globals.Main({"USER1"})
                            End Sub)
            ' The user label joins the ID and name, the customer list has two entries, and the
            ' clock text is 19 characters long.
            Assert.Equal("USER1-Budi Santoso|2|19", seen)
            Dim log As DataTable = Ui.Query("SELECT EntryTimestamp, ExitTimestamp FROM SYS_LogUser_Detail WHERE UserID = 'USER1'")
            ' After the second start there is still one row, whose entry time has changed.
            Assert.Equal(1, log.Rows.Count)
            Assert.False(IsDBNull(log.Rows(0)("ExitTimestamp")))
            entries.Add(CDate(log.Rows(0)("EntryTimestamp")).ToString("o"))
        Next
        Assert.NotEqual(entries(0), entries(1))
    End Sub

End Class
