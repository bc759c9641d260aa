Imports ManageFiles

Public Class SplitTests
    ''' <summary>
    ''' Replaces all split rows with the given start and end pairs, naming them ".part1", ".part2"
    ''' and so on in order.
    ''' </summary>
    Private Shared Sub SetRanges(ByVal form As frmMainSplitWin, ByVal source As String, ByVal ParamArray ranges()() As Long)
        Dim rows As DataRowCollection = SplitRows(form)
        rows.Clear()
        For i As Integer = 0 To ranges.Length - 1
            rows.Add(New String() {source & ".part" & (i + 1), CStr(ranges(i)(0)), CStr(ranges(i)(1))})
        Next
    End Sub

    <Fact>
    Public Sub SplitWritesEachRangeAndKeepsOrDeletesTheOriginal()
        Dim source As String = NewFile(25000)
        Dim original() As Byte = IO.File.ReadAllBytes(source)
        Using form As frmMainSplitWin = ShowMainWindow(source), answers As New DialogAnswers(DialogAnswers.Press(DialogResult.OK))
            ' The ranges touch and cover all 25000 bytes; the middle part is 12000 - 3 = 11997
            ' bytes.
            SetRanges(form, source, {0, 3}, {3, 12000}, {12000, 25000})
            form.btnSplit.PerformClick()
            Assert.Equal(original.Take(3), IO.File.ReadAllBytes(source & ".part1"))
            Assert.Equal(original.Skip(3).Take(11997), IO.File.ReadAllBytes(source & ".part2"))
            Assert.Equal(original.Skip(12000), IO.File.ReadAllBytes(source & ".part3"))
            Assert.True(IO.File.Exists(source))

            ' With Preserve off, the one OK answers the warning. The source must then be gone, and
            ' the parts joined in order must equal the original bytes.
            form.cbPreserve.Checked = False
            form.btnSplit.PerformClick()
            Assert.False(IO.File.Exists(source))
            Assert.Equal({"If you continue, the original file will be lost forever"}, answers.Said)
            Dim joined = {1, 2, 3}.SelectMany(Function(i) IO.File.ReadAllBytes(source & ".part" & i))
            Assert.Equal(original, joined)
        End Using
    End Sub

    <Fact>
    Public Sub BadRangeReachesThePromptAndWritesNoPart()
        Dim source As String = NewFile(10)
        Using form As frmMainSplitWin = ShowMainWindow(source), answers As New DialogAnswers(DialogAnswers.Press(DialogResult.OK), DialogAnswers.Press(DialogResult.Yes))
            form.cbPreserve.Checked = False
            ' Part2 ends at 11, one past the 10-byte file, so it is never written. The OK answers
            ' the loss warning, and Yes at the Continue prompt lets part3 (6 to 10, 4 bytes) still
            ' be written.
            SetRanges(form, source, {0, 3}, {3, 11}, {6, 10})
            form.btnSplit.PerformClick()
            Assert.Equal(2, answers.Said.Count)
            Assert.Contains("Continue ?", answers.Said(1))
            Assert.True(IO.File.Exists(source & ".part1"))
            Assert.False(IO.File.Exists(source & ".part2"))
            Assert.Equal(4, IO.File.ReadAllBytes(source & ".part3").Length)
            ' Not every part was written, so the original stays although the box is unchecked.
            Assert.True(IO.File.Exists(source))
        End Using
    End Sub
End Class
