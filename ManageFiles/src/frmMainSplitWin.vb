''' <summary>
''' Windows Forms main window that cuts one file into byte-range parts and joins part files back
''' into one. For splitting, choosing a file records fileSize and seeds tableSplit with one row that
''' covers the whole file. Add, Modify and Split Equally then edit those rows, and
''' InstructionWindow's valuesAccepted event writes back into the grid's current row. Split hands
''' each row's name and positions to FileSpliter. For joining, files are listed in tableJoin with
''' their lengths and ordered with the move buttons; Join runs doJoinFiles on a worker thread while
''' the shared saveProg form is shown modally, and the worker closes that form when it finishes.
''' </summary>
Public Class frmMainSplitWin

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread, which this attribute gives
    ''' the entry point.
    ''' </summary>
    <System.STAThread()> _
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New frmMainSplitWin)
    End Sub

    Private WithEvents prog As frmFileProgress
    ''' <summary>
    ''' Declared WithEvents so that InsWin_valuesAccepted receives the event from whichever dialog
    ''' was last assigned here.
    ''' </summary>
    Private WithEvents InsWin As InstructionWindow

    Private SelectedFile As String
    ''' <summary>
    ''' fileSize is set when a file is chosen and serves as the default end position for new split
    ''' rows and as the total for Split Equally.
    ''' </summary>
    Private fileSize As Long, fileSizes() As Integer
    Dim tableSplit As New DataTable("SplitFileOptions")
    Dim tableJoin As New DataTable("JoinFileOptions")
    ''' <summary>
    ''' Stays Nothing between joins; showSaveProgressBar creates it before the worker starts and
    ''' doJoinFiles closes and clears it at the end.
    ''' </summary>
    Dim saveProg As frmFileProgress = Nothing

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Turning off the existence check lets the user name a join target that does not exist
        ' yet.
        fbSaveTo.CheckFileExists = False
        fbSaveTo.DialogTitle = "Save File As"
        ' Columns added by name alone hold strings, so positions and sizes are stored as text and
        ' parsed or converted where they are used.
        tableSplit.Columns.Add("File name")
        tableSplit.Columns.Add("Start Position")
        tableSplit.Columns.Add("End Position")

        dgFileOptions.DataSource = tableSplit

        tableJoin.Columns.Add("File name")
        tableJoin.Columns.Add("Start Position")

        dgSaveTo.DataSource = tableJoin
    End Sub

    Private Sub btnSplit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSplit.Click
        SelectedFile = fileBrowser.filePath

        Dim rows As DataRowCollection
        Dim i As Integer, noOfFiles As Integer

        ' Rows are read from the table, but the values come through the grid by row and column
        ' index, so both must stay in the same order.
        rows = CType(dgFileOptions.DataSource, DataTable).Rows
        Dim lock As New Object
        Dim fileSplitter As FileSpliter
        For i = 0 To rows.Count - 1
            SyncLock lock
                Try
                    ' Each row becomes its own FileSpliter call over the source, with the part
                    ' name and the start and end byte positions parsed from the grid text.
                    fileSplitter = New FileSpliter( _
                     SelectedFile, _
                     dgFileOptions.Item(i, 0).ToString, _
                     Long.Parse(dgFileOptions.Item(i, 1).ToString()), _
                     Long.Parse(dgFileOptions.Item(i, 2).ToString))
                    If Not fileSplitter.canContinue Then
                        MsgBox("Abort Requested")
                        Exit For
                    End If
                    ' Counts only parts written without error, which the delete check below
                    ' compares with the row count.
                    noOfFiles += 1
                Catch exp As System.Exception
                    ' No is the default button, so pressing Enter after an error stops the
                    ' remaining parts.
                    If MessageBox.Show("An error occurred" & vbCr & _
                    exp.Message & vbCr & "Continue ?", "File Splitter", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        Exit For
                    End If
                End Try

            End SyncLock
        Next
        ' The original goes only when the box is unchecked and every part has been written.
        If noOfFiles = rows.Count AndAlso Not cbPreserve.Checked Then System.IO.File.Delete(SelectedFile)
        Focus()
    End Sub

    Private Sub fileBrowser_FileChoosen(ByVal fileName As String) Handles fileBrowser.FileChoosen
        SelectedFile = fileName
        ' The file is opened only to read its length and is closed at once.
        Dim sizeStream As New System.IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
        fileSize = sizeStream.Length   'gives file size
        sizeStream.Close()
        StatusBar1.Text = "File Choosen:" & fileName & " Size " & fileSize & " bytes"
        Dim rows As DataRowCollection

        'clear any old entries in the table
        tableSplit.Rows.Clear()
        'add 1 row to the interface with the default split option
        rows = tableSplit.Rows
        ' Example: a 5000-byte data.bin gives one row "data.bin.part1", "0", "5000", which splits
        ' the whole file into a single part.
        rows.Add(New String() {SelectedFile + ".part1", "0", fileSize.ToString()})

        gbOptions.Enabled = True
        btnSplit.Enabled = True
    End Sub


    Private Sub cbPreserve_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPreserve.CheckedChanged
        If Not cbPreserve.Checked Then
            MsgBox("If you continue, the original file will be lost forever", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub InsWin_valuesAccepted(ByVal destFileName As String, ByVal startPos As Long, ByVal EndPos As Long) Handles InsWin.valuesAccepted
        Dim currentRow As Integer
        ' Writes to whatever row is current, so callers must make the intended row current before
        ' the dialog opens.
        currentRow = dgFileOptions.CurrentRowIndex
        dgFileOptions.Item(currentRow, 0) = destFileName
        dgFileOptions.Item(currentRow, 1) = startPos
        dgFileOptions.Item(currentRow, 2) = EndPos
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim rows As DataRowCollection
        Dim currentRow As Integer
        rows = CType(dgFileOptions.DataSource, DataTable).Rows
        ' The new part name follows the last row's name; the new row runs from 0 to the full file
        ' size until it is edited.
        rows.Add(New String() {getNextPartName(CStr(rows.Item(rows.Count - 1).Item(0))), "0", fileSize})

        currentRow = rows.Count - 1
        ' InsWin_valuesAccepted writes to the current row, so the new row is made current.
        dgFileOptions.CurrentRowIndex = currentRow
        InsWin = New InstructionWindow(dgFileOptions.Item(currentRow, 0).ToString, dgFileOptions.Item(currentRow, 1).ToString, dgFileOptions.Item(currentRow, 2).ToString, fileSize)
        InsWin.ShowDialog(Me)
    End Sub

    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click
        Dim currentRow As Integer
        currentRow = dgFileOptions.CurrentRowIndex
        ' Opens the dialog for the current row; accepted values overwrite that same row through
        ' InsWin_valuesAccepted.
        InsWin = New InstructionWindow(dgFileOptions.Item(currentRow, 0).ToString, dgFileOptions.Item(currentRow, 1).ToString, dgFileOptions.Item(currentRow, 2).ToString, fileSize)
        InsWin.ShowDialog(Me)
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim rows As DataRowCollection
        rows = CType(dgFileOptions.DataSource, DataTable).Rows
        ' At least one row is always kept, so there is always a last row for btnAdd to take its
        ' part name from.
        If rows.Count = 1 Then
            MsgBox("There must at least be one row for a file")
            Exit Sub
        End If
        rows.RemoveAt(dgFileOptions.CurrentRowIndex)
    End Sub

    Private Function getNextPartName(ByVal prevPartName As String) As String
        'file1.ext.part100  need to generate file 1.ext.part101
        Dim i As Integer = prevPartName.ToLower.IndexOf(".part")
        If (i <> -1) Then
            i += 5
            Try
                ' Example: "file.txt.part3" has ".part" at index 8, so i becomes 13, "3" parses to
                ' 3, and the result is "file.txt.part4".
                Dim temp As Integer = Integer.Parse(prevPartName.Substring(i)) + 1
                MsgBox(prevPartName.Substring(0, i) + CStr(temp))
                Return prevPartName.Substring(0, i) + CStr(temp)
            Catch exp As System.Exception
                MsgBox("Exception: " & exp.Message)
            End Try
        End If
        MsgBox("End getNext")
        ' Reached when there is no ".part" or the text after it is not a number, for example
        ' "file.partx"; the suffix ".part1" is then added to the whole name.
        Return prevPartName + ".part1"
    End Function

    Private Sub lnkSplitEqually_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSplitEqually.LinkClicked
        Dim i As Integer, remainder As Long, eachFileSize As Long
        Dim prevSplitEndPos As Long = 0, currentSplitEndPos As Long
        Dim parts As Integer = -1, rows As DataRowCollection
        Dim TempInput As String
        Do
            TempInput = InputBox("Enter the number of parts", , )
            ' Cancel ends the method and leaves the rows as they were; any other input loops until
            ' a whole number above 1 is given.
            If (TempInput = Nothing) Then Exit Sub
            Try
                parts = Integer.Parse(TempInput)
                If parts <= 1 Then
                    MsgBox("Number of Parts must be more than 1")
                Else
                    Exit Do
                End If
            Catch
                'do nothing run this loop again to determine no of parts
            End Try

        Loop
        ' The last part takes whatever the others leave. Example: 10 bytes in 3 parts gives 3 per
        ' part and 4 for the last, so the parts are 0–3, 3–6 and 6–10; 11 bytes gives 4, 4 and 3.
        eachFileSize = CLng(fileSize / parts)
        remainder = fileSize - (eachFileSize * (parts - 1))

        'clear datagrid before adding no of parts requested by the user
        rows = CType(dgFileOptions.DataSource, DataTable).Rows
        For i = rows.Count - 1 To 0 Step -1
            ' Removing index 0 once for each existing row empties the table.
            rows.RemoveAt(0)
        Next

        For i = 1 To parts
            If i <> parts Then          'the last file is allocated the remainder
                currentSplitEndPos = prevSplitEndPos + eachFileSize
            Else
                currentSplitEndPos = prevSplitEndPos + remainder
            End If
            ' Each part starts where the previous one ended, so the end of one row equals the
            ' start of the next.
            rows.Add(New String() {SelectedFile + ".part" & CStr(i), CStr(prevSplitEndPos), CStr(currentSplitEndPos)})
            prevSplitEndPos = currentSplitEndPos
        Next
    End Sub

    Private Sub mmExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmExit.Click
        Close()
    End Sub

    Private Sub mmAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmAbout.Click
        MsgBox("Application by Example Author" & vbCr & "Freeware but commercial usage prohibited" & vbCr & _
               "Visit www.filetools.example for futher information" & vbCr & "Email: author@filetools.example")
    End Sub

    Private Sub btnSvAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvAdd.Click
        Dim oFile As OpenFileDialog = New System.Windows.Forms.OpenFileDialog()

        oFile.CheckFileExists = True
        oFile.Filter = "Split Files (*.part*) |*.part*| All Files (*.*) |*.*"
        oFile.Multiselect = True
        oFile.ShowDialog(Me)
        Dim onefile As String
        ' If the dialog is cancelled, FileNames is empty and nothing is added.
        For Each onefile In oFile.FileNames
            addAFile(onefile)
        Next
    End Sub

    Private Sub addAFile(ByRef SelectedFile As String)
        Dim rows As DataRowCollection
        rows = tableJoin.Rows
        ' The length is taken when the file is added; doJoinFiles copies that many bytes later
        ' without checking the file again.
        rows.Add(New String() {SelectedFile, FileLen(SelectedFile).ToString})
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        moveJoinRow(-1)
    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        moveJoinRow(1)
    End Sub

    ''' <summary>
    ''' Moves the selected file of the join list by the given number of places and keeps it
    ''' selected; at the top or the bottom nothing moves.
    ''' </summary>
    Private Sub moveJoinRow(ByVal places As Integer)
        Dim rows As DataRowCollection = tableJoin.Rows
        Dim currentRow As Integer = dgSaveTo.CurrentRowIndex
        Dim newRow As Integer = currentRow + places
        ' Example: with 3 rows and row 2 current, moving down gives 3, which is out of range, so
        ' nothing changes.
        If currentRow < 0 OrElse currentRow >= rows.Count OrElse newRow < 0 OrElse newRow >= rows.Count Then Exit Sub
        ' The values are copied first, and a new row is built from them and inserted at the target
        ' index, because the collection can only remove and insert rows.
        Dim values() As Object = rows(currentRow).ItemArray
        rows.RemoveAt(currentRow)
        Dim row As DataRow = tableJoin.NewRow()
        row.ItemArray = values
        rows.InsertAt(row, newRow)
        dgSaveTo.CurrentRowIndex = newRow
    End Sub

    Private Sub btnSvDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvDelete.Click
        Dim rows As DataRowCollection
        rows = CType(dgSaveTo.DataSource, DataTable).Rows
        If rows.Count = 1 Then
            MsgBox("There must at least be one file")
            Exit Sub
        End If
        rows.RemoveAt(dgSaveTo.CurrentRowIndex)
    End Sub

    Private Sub btnJoin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJoin.Click
        '------------------------------------------------------------ Data Validations
        Dim rows As DataRowCollection = CType(dgSaveTo.DataSource, DataTable).Rows
        If rows.Count < 2 Then
            MsgBox("Atleast two files are required for combining")
            ' After the add dialog the method calls itself, so every check runs again on the new
            ' list.
            btnSvAdd.PerformClick()
            btnJoin_Click(sender, e)
            Exit Sub
        End If

        Dim saveFilePath As String = fbSaveTo.filePath

        If saveFilePath = "" Then
            MsgBox("You must select the location where you want to save the file")
            ' The save dialog is opened, and the checks then run again from the start through the
            ' recursive call.
            fbSaveTo.InvokeFileDialog(Me)
            btnJoin_Click(sender, e)
            Exit Sub
        End If
        If System.IO.File.Exists(saveFilePath) Then
            If MsgBox("File """ & saveFilePath & """ already exists. Overwrite ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        showSaveProgressBar()

        ' saveProg must exist before the thread starts, because doJoinFiles reports to it from the
        ' first file on; ShowDialog then blocks here until the worker closes the form.
        Dim t As New System.Threading.Thread(AddressOf doJoinFiles)
        t.Start()
        saveProg.ShowDialog()
    End Sub

    Private Sub Kill_Explorer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmKill.Click
        Try
            Dim explorer As Process()
            ' Ends every running process with this name; the first failure stops the loop and its
            ' message is shown.
            explorer = Process.GetProcessesByName("Explorer")
            Dim ps As Process
            For Each ps In explorer
                ps.Kill()
            Next
        Catch exp As Exception
            MsgBox(exp.Message)
        End Try

    End Sub

    Private Sub ContactMe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmContactMe.Click
        Try
            ' Passes a mail link to the shell's default handler; any failure sends the user to the
            ' About box.
            Process.Start("mailto:author@filetools.example")
        Catch
            MsgBox("Failed! Please see About")
        End Try


    End Sub

    Private Sub showSaveProgressBar()
        ' Reuses a progress form if one is still open; after a join finishes this field is
        ' Nothing, so a new form is made.
        If saveProg Is Nothing Then saveProg = New frmFileProgress
    End Sub

    Private Sub doJoinFiles()
        Dim saveFilePath As String = fbSaveTo.filePath
        Dim rows As DataRowCollection = CType(dgSaveTo.DataSource, DataTable).Rows

        ' FileMode.Create empties an existing target, which btnJoin has already confirmed with the
        ' user.
        Dim saveFileStream As New System.IO.FileStream(saveFilePath, System.IO.FileMode.Create, System.IO.FileAccess.Write, IO.FileShare.None)
        Dim bw As New System.IO.BinaryWriter(saveFileStream)

        Dim buffer(10 * 1024 - 1) As Byte       '10*1024=10K

        Dim eachRow As DataRow, fs As System.IO.FileStream
        Dim totalFileSize, sizeSoFar As Long
        For Each eachRow In rows
            SyncLock buffer
                Try
                    fs = New System.IO.FileStream(eachRow(0).ToString(), System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    ' The byte count is the length recorded in the join list, not the current size
                    ' of the file on disk.
                    totalFileSize = CType(eachRow(1), Long)
                    sizeSoFar = 0
                    ' Progress restarts for each file, showing its own total and its name.
                    saveProg.TotalSize(totalFileSize)
                    saveProg.setFileName(System.IO.Path.GetFileName(eachRow(0).ToString()))
                    ' Only full buffers are read here. Example: 25,000 bytes with a 10,240-byte
                    ' buffer gives two reads (20,480 bytes), and 4,520 bytes are left for the last
                    ' chunk.
                    While totalFileSize - sizeSoFar >= buffer.Length
                        fs.Read(buffer, 0, buffer.Length)
                        bw.Write(buffer)
                        sizeSoFar += buffer.Length
                        saveProg.SizeCompleted(sizeSoFar)
                        bw.Flush()
                        If Not saveProg.canContinue Then
                            MsgBox("Abort Requested")
                            ' Leaves the file loop, so no later files are appended; the file being
                            ' read is closed here, the saved file below.
                            fs.Close()
                            Exit For
                        End If
                    End While
                    ' The upper bound is one less than the leftover count, so the array holds
                    ' exactly the leftover bytes; when nothing is left, a bound of -1 gives an
                    ' empty array.
                    Dim lastChunk(CInt(totalFileSize - sizeSoFar - 1)) As Byte
                    fs.Read(lastChunk, 0, lastChunk.Length)
                    bw.Write(lastChunk)
                    fs.Close()
                    bw.Flush()
                    lastChunk = Nothing
                Catch exp As System.IO.IOException
                    ' The file that failed is let go of, whether or not the join goes on.
                    If Not fs Is Nothing Then fs.Close()
                    ' Only I/O errors are handled here; answering No closes the output and stops
                    ' appending files.
                    If MessageBox.Show(exp.Message & vbCr & _
                    "Continue with the next file ?", "Failure", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        bw.Close()
                        saveFileStream.Close()
                        Exit For
                    End If
                End Try
            End SyncLock

        Next
        ' Closing the form ends the ShowDialog in btnJoin_Click, and clearing the field makes the
        ' next join create a fresh form.
        saveProg.Close()
        saveProg = Nothing
        bw.Close()
        saveFileStream.Close()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Try
            Dim Proc As Process
            ' Starts Internet Explorer from the Program Files folder with the product page; any
            ' failure shows the site address and the error.
            Proc = Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\" & "Internet Explorer\iexplore.exe", "http://www.filetools.example/ManageFiles")
        Catch exp As Exception
            MsgBox("Could not open Internet Explorer" & vbCr & " Please visit the product website at www.filetools.example" & vbCr & exp.Message)
        End Try
    End Sub
End Class
