Imports ManageFiles

''' <summary>
''' Joins run through the main window's Joiner tab: parts go in with AddFiles, fbSaveTo gets the
''' output path, and Join is pressed while DialogAnswers answers any prompt.
''' </summary>
Public Class JoinTests
    ''' <summary>Adds each file to the join list with the Joiner tab's Add button.</summary>
    Private Shared Sub AddFiles(ByVal form As frmMainSplitWin, ByVal ParamArray files() As String)
        form.TbCtrlFileSplitter.SelectedTab = form.tabJoiner
        ' There is one ChooseFile answer per file, dequeued in order, so the Nth Add click's
        ' dialog receives the Nth path. Disposing at End Using removes these answers from the live
        ' list before the caller's own answers take over.
        Using answers As New DialogAnswers(files.Select(Function(f) DialogAnswers.ChooseFile(f)).ToArray())
            For Each file As String In files
                form.btnSvAdd.PerformClick()
            Next
        End Using
    End Sub

    ''' <summary>Reads the joined file once the join has let go of it.</summary>
    Private Shared Function ReadJoined(ByVal path As String) As Byte()
        ' Opening with FileShare.None fails with IOException while the file is still held, so this
        ' retries every 100 ms, up to 100 tries (about 10 seconds), before giving up.
        For attempt As Integer = 1 To 100
            Try
                Using stream As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
                    Dim data(CInt(stream.Length) - 1) As Byte
                    stream.Read(data, 0, data.Length)
                    Return data
                End Using
            Catch exp As IO.IOException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New TimeoutException(path & " is still open")
    End Function

    <Fact>
    Public Sub JoinWritesTheFilesInListOrderAndJoinsAgain()
        ' NewFile puts each part in its own random folder, so the output is placed beside the
        ' first part.
        Dim first As String = NewFile(25000), second As String = NewFile(7)
        Dim output As String = IO.Path.Combine(IO.Path.GetDirectoryName(first), "joined.bin")
        ' A read-only part is joined too. Root writes past the attribute, so the part is also made
        ' immutable while the test runs.
        IO.File.SetAttributes(second, IO.FileAttributes.ReadOnly)
        Process.Start("chattr", "+i " & second).WaitForExit()
        Using form As frmMainSplitWin = ShowMainWindow()
            AddFiles(form, first, second)
            ' Each row's second column holds the part's length in bytes, here 25000 and 7.
            Assert.Equal({first & " 25000", second & " 7"}, RowTexts(CType(form.dgSaveTo.DataSource, DataTable).Rows))
            form.fbSaveTo.filePath = output
            Dim expected = IO.File.ReadAllBytes(first).Concat(IO.File.ReadAllBytes(second))
            ' Only one Yes is queued. The first Join is expected to write without asking, since
            ' the output does not yet exist. The second Join must ask to overwrite. Any further
            ' prompt would be cancelled and would still show in Said, failing the count below.
            Using answers As New DialogAnswers(DialogAnswers.Press(DialogResult.Yes))
                form.btnJoin.PerformClick()
                Assert.Equal(expected, ReadJoined(output))
                form.btnJoin.PerformClick()
                Assert.Equal(expected, ReadJoined(output))
                Assert.Equal(1, answers.Said.Count)
                Assert.Contains("Overwrite", answers.Said(0))
            End Using
        End Using
        ' Clears the immutable flag so the part can be changed or deleted again.
        Process.Start("chattr", "-i " & second).WaitForExit()
    End Sub

    <Fact>
    Public Sub RefusingToOverwriteLeavesTheFileAsItWas()
        Dim first As String = NewFile(10), second As String = NewFile(10)
        Dim output As String = IO.Path.Combine(IO.Path.GetDirectoryName(first), "joined.bin")
        ' A short existing file stands for an earlier output, and answering No must leave it byte
        ' for byte.
        IO.File.WriteAllText(output, "keep")
        Using form As frmMainSplitWin = ShowMainWindow()
            AddFiles(form, first, second)
            form.fbSaveTo.filePath = output
            Using answers As New DialogAnswers(DialogAnswers.Press(DialogResult.No))
                form.btnJoin.PerformClick()
                Assert.Equal(1, answers.Said.Count)
            End Using
            Assert.Equal("keep", IO.File.ReadAllText(output))
        End Using
    End Sub

    <Fact>
    Public Sub MovesChangeTheOrderThatAJoinWrites()
        Dim a As String = NewFile(10), b As String = NewFile(20), c As String = NewFile(30)
        Dim output As String = IO.Path.Combine(IO.Path.GetDirectoryName(a), "joined.bin")
        Using form As frmMainSplitWin = ShowMainWindow(), answers As New DialogAnswers()
            AddFiles(form, a, b, c)
            ' Rows start as a, b, c with row 0 current. Move Up on the first row must change
            ' nothing. Move Down then gives b, a, c with a current at index 1. Move Down on c, the
            ' last row at index 2, keeps it there.
            form.dgSaveTo.CurrentRowIndex = 0
            form.btnMoveUp.PerformClick()
            form.btnMoveDown.PerformClick()
            Assert.Equal(1, form.dgSaveTo.CurrentRowIndex)
            form.dgSaveTo.CurrentRowIndex = 2
            form.btnMoveDown.PerformClick()
            Assert.Equal(2, form.dgSaveTo.CurrentRowIndex)
            form.fbSaveTo.filePath = output
            form.btnJoin.PerformClick()
            Assert.Equal({b, a, c}.SelectMany(AddressOf IO.File.ReadAllBytes), ReadJoined(output))
            ' The output is new and no row is refused, so not a single prompt is expected.
            Assert.Empty(answers.Said)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedFileButKeepsTheLast()
        Dim a As String = NewFile(1), b As String = NewFile(2)
        Using form As frmMainSplitWin = ShowMainWindow()
            AddFiles(form, a, b)
            ' This is the bound table's live row collection, so the checks below see each delete.
            Dim rows As DataRowCollection = CType(form.dgSaveTo.DataSource, DataTable).Rows
            Using answers As New DialogAnswers(DialogAnswers.Press(DialogResult.OK))
                form.dgSaveTo.CurrentRowIndex = 0
                form.btnSvDelete.PerformClick()
                Assert.Equal(b, rows(0)(0))
                ' Only b is left, so this second delete is refused with a message, which the one
                ' OK answers, and the row stays.
                form.btnSvDelete.PerformClick()
                Assert.Equal({"There must at least be one file"}, answers.Said)
            End Using
            Assert.Equal(1, rows.Count)
        End Using
    End Sub
End Class
