' STAND-IN for the Crystal Reports engine and viewer, which cannot be had here. It renders no
' report: ReportDocument checks that the report file exists and keeps the data handed to it until
' it is closed, and the viewer shows that data, table by table, in plain grids.
Imports System.Data
Imports System.Windows.Forms

Namespace Global.CrystalDecisions.Shared
    Public Class LoadSaveReportException
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace

Namespace Global.CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Public Property FileName As String
        Public Property DataSource As DataSet

        Public Sub Load(ByVal filename As String)
            If Not IO.File.Exists(filename) Then Throw New CrystalDecisions.Shared.LoadSaveReportException("Load report failed.")
            Me.FileName = filename
        End Sub

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            DataSource = dataSet
        End Sub

        ''' <summary>Lets go of the report file and its data, as the engine ends the report's job.</summary>
        Public Sub Close()
            FileName = Nothing
            DataSource = Nothing
        End Sub
    End Class
End Namespace

Namespace Global.CrystalDecisions.Windows.Forms
    Public Class CrystalReportViewer
        Inherits UserControl

        Public Property ActiveViewIndex As Integer
        Private source As Object

        Public Property ReportSource As Object
            Get
                Return source
            End Get
            Set(ByVal value As Object)
                source = value
                Controls.Clear()
                Dim doc = TryCast(value, CrystalReports.Engine.ReportDocument)
                If doc Is Nothing OrElse doc.DataSource Is Nothing Then Return
                ' Added last-first so that, docked to the top, the tables read in their own order.
                For i As Integer = doc.DataSource.Tables.Count - 1 To 0 Step -1
                    Dim grid As New DataGridView With {.Name = doc.DataSource.Tables(i).TableName, .Dock = DockStyle.Top, .ReadOnly = True,
                        .AllowUserToAddRows = False, .DataSource = doc.DataSource.Tables(i),
                        .Height = 40 + 24 * doc.DataSource.Tables(i).Rows.Count}
                    Controls.Add(grid)
                Next
            End Set
        End Property
    End Class
End Namespace
