''' <summary>
''' Shows the copy of one file: its name, the bytes done of its total, and Abort. Its members are
''' called from a worker thread while the window is shown modally, so each of them runs on the
''' window's own thread; the handle is made at once so that calls wait for ShowDialog.
''' </summary>
Partial Public Class frmFileProgress

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        CreateHandle()
    End Sub

    ''' <summary>
    ''' Becomes False once Abort is clicked; the copy stops when it reads it.
    ''' </summary>
    Public canContinue As Boolean = True

    ''' <summary>
    ''' Bytes of the current file, kept as Long since the progress bar holds only Integers.
    ''' </summary>
    Private totalBytes As Long

    Public Sub TotalSize(ByVal size As Long)
        If InvokeRequired Then
            Invoke(New Action(Of Long)(AddressOf TotalSize), size)
        Else
            totalBytes = size
            pbProgress.Value = 0
        End If
    End Sub

    Public Sub setFileName(ByVal fileName As String)
        If InvokeRequired Then
            Invoke(New Action(Of String)(AddressOf setFileName), fileName)
        Else
            lblFileName.Text = fileName
        End If
    End Sub

    ''' <summary>
    ''' Shows the bytes done as a share of TotalSize, in percent.
    ''' </summary>
    Public Sub SizeCompleted(ByVal size As Long)
        If InvokeRequired Then
            Invoke(New Action(Of Long)(AddressOf SizeCompleted), size)
        ElseIf totalBytes > 0 Then
            pbProgress.Value = CInt(Math.Min(size, totalBytes) * 100 \ totalBytes)
        End If
    End Sub

    ''' <summary>
    ''' Set when the copy closes the window; a close by the user only asks the copy to stop.
    ''' </summary>
    Private closedByCopy As Boolean

    Public Shadows Sub Close()
        If InvokeRequired Then
            Invoke(New MethodInvoker(AddressOf Close))
        Else
            closedByCopy = True
            MyBase.Close()
        End If
    End Sub

    Private Sub frmFileProgress_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Not closedByCopy Then
            canContinue = False
            e.Cancel = True
        End If
    End Sub

    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        canContinue = False
    End Sub

End Class
