Imports System.Reflection
Imports ManageFiles

Public Class PartsGridTests
    ''' <summary>Fills InstructionWindow's fields and presses Ok; keeps the name it opened on.</summary>
    Private Shared Function EnterRange(ByVal start As String, ByVal [end] As String, ByVal openedOn As List(Of String)) As Action(Of Form)
        ' The answer runs on DialogAnswers' timer tick. Ok's click raises valuesAccepted and
        ' closes the window while the opener still waits in ShowDialog.
        Return Sub(f)
                   Dim window As InstructionWindow = CType(f, InstructionWindow)
                   ' The name is recorded before any typing, so it is the part name the main
                   ' window proposed.
                   openedOn.Add(window.tbFilename.Text)
                   window.tbStartSize.Text = start
                   window.tbEndSize.Text = [end]
                   window.btnOk.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub ChoosingAFileShowsItAndMakesOneWholePart()
        Dim source As String = NewFile(10)
        Using form As frmMainSplitWin = ShowMainWindow(source)
            Assert.Equal("File Choosen:" & source & " Size 10 bytes", form.StatusBar1.Text)
            ' A freshly chosen file yields one row, named source plus ".part1", covering 0 to the
            ' file's full length of 10.
            Assert.Equal({source & ".part1 0 10"}, RowTexts(SplitRows(form)))
            Assert.True(form.gbOptions.Enabled)
            Assert.True(form.btnSplit.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AddWritesTheDialogsValuesIntoTheNewRow()
        Dim source As String = NewFile(100)
        Dim openedOn As New List(Of String)
        ' The first dialog is answered OK. The InstructionWindow that follows gets 10 and 20 and
        ' is expected to offer ".part2", after the one existing row.
        Using form As frmMainSplitWin = ShowMainWindow(source), answers As New DialogAnswers(DialogAnswers.Press(DialogResult.OK), EnterRange("10", "20", openedOn))
            form.btnAdd.PerformClick()
            Assert.Equal({source & ".part2"}, openedOn)
            Assert.Equal({source & ".part1 0 100", source & ".part2 10 20"}, RowTexts(SplitRows(form)))
            ' The main window must be usable again once the dialog has closed.
            Assert.True(form.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ModifyEditsTheSelectedRow()
        Dim source As String = NewFile(100)
        Dim openedOn As New List(Of String)
        Using form As frmMainSplitWin = ShowMainWindow(source), answers As New DialogAnswers(EnterRange("5", "50", openedOn))
            ' The row goes straight into the bound table, and CurrentRowIndex 1 selects it, so
            ' Modify opens on its name.
            SplitRows(form).Add(source & ".part2", "50", "100")
            form.dgFileOptions.CurrentRowIndex = 1
            form.btnModify.PerformClick()
            Assert.Equal({source & ".part2"}, openedOn)
            Assert.Equal({source & ".part1 0 100", source & ".part2 5 50"}, RowTexts(SplitRows(form)))
            Assert.True(form.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub RemoveDropsTheSelectedRowButKeepsTheLast()
        Dim source As String = NewFile(100)
        Using form As frmMainSplitWin = ShowMainWindow(source), answers As New DialogAnswers(DialogAnswers.Press(DialogResult.OK))
            SplitRows(form).Add(source & ".part2", "50", "100")
            form.dgFileOptions.CurrentRowIndex = 0
            ' The first Remove drops row 0, leaving part2. The second, on the lone row, is refused
            ' with a message answered by the single OK.
            form.btnRemove.PerformClick()
            form.btnRemove.PerformClick()
            Assert.Equal({"There must at least be one row for a file"}, answers.Said)
            Assert.Equal({source & ".part2 50 100"}, RowTexts(SplitRows(form)))
        End Using
    End Sub

    <Fact>
    Public Sub SplitEquallyMakesTouchingRangesAndAsksAgain()
        Dim source As String = NewFile(10)
        Using form As frmMainSplitWin = ShowMainWindow(source), answers As New DialogAnswers(
                DialogAnswers.Type("1"), DialogAnswers.Press(DialogResult.OK), DialogAnswers.Type("three"), DialogAnswers.Type("3"),
                DialogAnswers.Press(DialogResult.Cancel))
            ' The link's handler is private, so it is called by reflection, with the link as
            ' sender and no event arguments.
            Dim splitEqually As MethodInfo = GetType(frmMainSplitWin).GetMethod("lnkSplitEqually_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' Answers in order: "1" is refused with a message (Said(1)), answered OK. "three" is
            ' asked again without a message. "3" splits 10 bytes into 0-3, 3-6 and 6-10, the last
            ' part taking the remaining 4 bytes.
            splitEqually.Invoke(form, {form.lnkSplitEqually, Nothing})
            Assert.Equal(4, answers.Said.Count)
            Assert.Equal("Number of Parts must be more than 1", answers.Said(1))
            Dim ranges As String() = {source & ".part1 0 3", source & ".part2 3 6", source & ".part3 6 10"}
            Assert.Equal(ranges, RowTexts(SplitRows(form)))
            ' This time the input box is cancelled: Said grows to 5 and the rows stay as they
            ' were.
            splitEqually.Invoke(form, {form.lnkSplitEqually, Nothing})
            Assert.Equal(5, answers.Said.Count)
            Assert.Equal(ranges, RowTexts(SplitRows(form)))
        End Using
    End Sub

    <Fact>
    Public Sub InstructionWindowConvertsUnitsAndChecksTheValues()
        Dim accepted As New List(Of String)
        ' The end of file is 25000 bytes. The three OKs answer the message boxes raised by the
        ' wrong values below.
        Using window As New InstructionWindow("a.part2", "0", "25000", 25000), answers As New DialogAnswers(
                DialogAnswers.Press(DialogResult.OK), DialogAnswers.Press(DialogResult.OK), DialogAnswers.Press(DialogResult.OK))
            AddHandler window.valuesAccepted, Sub(name, start, [end]) accepted.Add(name & " " & start & " " & [end])
            window.Show()
            ' In KB, 25000 / 1024 = 24.414..., which truncates to "24.41".
            window.rbKBs.Checked = True
            Assert.Equal({"0.00", "24.41"}, {window.tbStartSize.Text, window.tbEndSize.Text})
            ' In GB, 24.41 / 1048576 is about 0.000023, which truncates to "0.00".
            window.rbGBs.Checked = True
            Assert.Equal("0.00", window.tbEndSize.Text)
            window.rbBytes.Checked = True
            ' Back in bytes the end is 0, since the GB value was truncated to zero. The EOF link
            ' refills it as 25000, with no fraction in bytes.
            GetType(InstructionWindow).GetMethod("lnkEOF_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(window, {window.lnkEOF, Nothing})
            Assert.Equal("25000", window.tbEndSize.Text)

            ' Each pair must be refused while the window stays open: end below start, end one byte
            ' past EOF, and text Double.Parse rejects.
            For Each wrong As String() In {({"20", "10"}), ({"0", "25001"}), ({"0", "ten"})}
                window.tbStartSize.Text = wrong(0)
                window.tbEndSize.Text = wrong(1)
                window.btnOk.PerformClick()
                Assert.False(window.IsDisposed)
            Next
            Assert.Equal({"End Position Cannot be lesser than the Start Position", "End value is too large. Maximum size for this file is 25000", "Please Check the values"}, answers.Said)

            window.rbKBs.Checked = True
            window.tbStartSize.Text = "1.5"
            window.tbEndSize.Text = "2"
            ' In KB, 2 is sent as 2048 bytes. An accepted Ok also disposes the window.
            window.btnOk.PerformClick()
            Assert.Equal({"a.part2 1536 2048"}, accepted)
            Assert.True(window.IsDisposed)
        End Using
    End Sub
End Class
