Imports ManageFiles

''' <summary>
''' Starts the main window as Sub Main does and makes the files its jobs work on.
''' </summary>
Friend Module MainWindow
    ''' <summary>Shows the window and, when a file is given, chooses it to split with Browse.</summary>
    Public Function ShowMainWindow(Optional ByVal fileToSplit As String = Nothing) As frmMainSplitWin
        Dim form As New frmMainSplitWin
        form.Show()
        If fileToSplit IsNot Nothing Then
            Using answers As New DialogAnswers(DialogAnswers.ChooseFile(fileToSplit))
                form.fileBrowser.btnBrowse.PerformClick()
            End Using
        End If
        Return form
    End Function

    ''' <summary>Writes a file of the given length, with bytes that differ from file to file.</summary>
    Public Function NewFile(ByVal length As Integer, Optional ByVal name As String = "data.bin") As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        Dim data(length - 1) As Byte
        Dim random As New Random()
        random.NextBytes(data)
        Dim path As String = IO.Path.Combine(folder, name)
        IO.File.WriteAllBytes(path, data)
        Return path
    End Function

    Public Function SplitRows(ByVal form As frmMainSplitWin) As DataRowCollection
        Return CType(form.dgFileOptions.DataSource, DataTable).Rows
    End Function

    ''' <summary>Each row's cells, joined by spaces.</summary>
    Public Function RowTexts(ByVal rows As DataRowCollection) As String()
        Return rows.Cast(Of DataRow)().Select(Function(row) String.Join(" ", row.ItemArray)).ToArray()
    End Function
End Module

Public Class MainWindowTests
    Private Shared Function ColumnNames(ByVal grid As DataGrid) As String()
        Return CType(grid.DataSource, DataTable).Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray()
    End Function

    <Fact>
    Public Sub StartsWithBothGridsBound()
        Using form As frmMainSplitWin = ShowMainWindow()
            Assert.Equal({"File name", "Start Position", "End Position"}, ColumnNames(form.dgFileOptions))
            Assert.Equal({"File name", "Start Position"}, ColumnNames(form.dgSaveTo))
            Assert.False(form.gbOptions.Enabled)
            Assert.True(form.cbPreserve.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub KillExplorerEndsProcessesNamedExplorer()
        Dim explorer As String = IO.Path.Combine(IO.Path.GetDirectoryName(NewFile(1)), "Explorer")
        IO.File.Copy("/bin/sleep", explorer)
        Dim process As Process = Process.Start(explorer, "60")
        Using form As frmMainSplitWin = ShowMainWindow(), answers As New DialogAnswers()
            form.mmKill.PerformClick()
            Assert.True(process.WaitForExit(10000))
            Assert.Empty(answers.Said)
        End Using
    End Sub
End Class
