''' <summary>
''' Writes the bytes of a source file from startPos up to, not including, endPos into a part
''' file, showing the copy in a frmFileProgress whose Abort stops it. A range that does not lie
''' within the source file throws before anything is written.
''' </summary>
Public Class FileSpliter
    Private ReadOnly progress As frmFileProgress
    Private ReadOnly sourceFile, partFileName As String
    Private ReadOnly startPos, endPos As Long
    Private failure As System.Exception

    Public Sub New(ByVal sourceFile As String, ByVal partFileName As String, ByVal startPos As Long, ByVal endPos As Long)
        Dim sourceLength As Long = FileLen(sourceFile)
        If startPos < 0 OrElse endPos < startPos OrElse endPos > sourceLength Then
            Throw New ArgumentOutOfRangeException("endPos", "Positions " & startPos & " to " & endPos & _
                " do not lie within " & sourceFile & " (" & sourceLength & " bytes)")
        End If
        Me.sourceFile = sourceFile
        Me.partFileName = partFileName
        Me.startPos = startPos
        Me.endPos = endPos

        progress = New frmFileProgress
        progress.TotalSize(endPos - startPos)
        progress.setFileName(System.IO.Path.GetFileName(partFileName))
        ' The copy runs on its own thread while the progress window is shown modally; it closes
        ' the window when it ends.
        Dim t As New System.Threading.Thread(AddressOf copyRange)
        t.Start()
        progress.ShowDialog()
        t.Join()
        progress.Dispose()
        If failure IsNot Nothing Then Throw failure
    End Sub

    ''' <summary>
    ''' False when the copy was aborted from the progress window.
    ''' </summary>
    Public ReadOnly Property canContinue() As Boolean
        Get
            Return progress.canContinue
        End Get
    End Property

    Private Sub copyRange()
        Try
            Using source As New System.IO.FileStream(sourceFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read), _
                  part As New System.IO.FileStream(partFileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                Dim buffer(10 * 1024 - 1) As Byte     '10*1024=10K
                Dim sizeSoFar As Long = 0, count As Integer
                source.Seek(startPos, System.IO.SeekOrigin.Begin)
                While sizeSoFar < endPos - startPos AndAlso progress.canContinue
                    count = source.Read(buffer, 0, CInt(Math.Min(buffer.Length, endPos - startPos - sizeSoFar)))
                    If count = 0 Then Throw New System.IO.EndOfStreamException("Unexpected end of " & sourceFile)
                    part.Write(buffer, 0, count)
                    sizeSoFar += count
                    progress.SizeCompleted(sizeSoFar)
                End While
            End Using
        Catch exp As System.Exception
            failure = exp
        Finally
            progress.Close()
        End Try
    End Sub
End Class
