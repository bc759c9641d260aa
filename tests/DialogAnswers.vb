Imports System.Reflection

' The dialogs of all open windows are one list, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers, in turn, the modal dialogs that the code under test opens on the test's thread, and
''' keeps what each said. A dialog beyond the answers given is cancelled, so a test never hangs.
''' </summary>
Friend Class DialogAnswers
    Implements IDisposable

    Private ReadOnly answers As Queue(Of Action(Of Form))
    Private ReadOnly handled As New List(Of Form)
    Private WithEvents ticker As New Timer With {.Interval = 50}
    Public ReadOnly Said As New List(Of String)
    ' Where answers are nested, the innermost answers alone.
    Private Shared ReadOnly live As New List(Of DialogAnswers)

    Public Sub New(ByVal ParamArray answers() As Action(Of Form))
        Me.answers = New Queue(Of Action(Of Form))(answers)
        live.Add(Me)
        ticker.Start()
    End Sub

    Public Shared Function Press(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    ''' <summary>Types into the dialog's text box (an InputBox), then OK.</summary>
    Public Shared Function Type(ByVal text As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox)().Single().Text = text
                   f.DialogResult = DialogResult.OK
               End Sub
    End Function

    ''' <summary>Types a path into the runtime's file dialog and presses its Open button.</summary>
    Public Shared Function ChooseFile(ByVal path As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   f.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Open").PerformClick()
               End Sub
    End Function

    Private Sub ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ticker.Tick
        If live.Last() IsNot Me Then Exit Sub
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' A progress window is closed by the copy that shows it.
            If f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f) AndAlso Not TypeOf f Is ManageFiles.frmFileProgress Then
                handled.Add(f)
                ' Once hidden it may be shown again, as the runtime's file dialog is.
                AddHandler f.VisibleChanged, Sub() If Not f.Visible Then handled.Remove(f)
                ' A message box draws its text; this runtime keeps it in a private field.
                Dim message As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Said.Add(If(message Is Nothing, f.Text, CStr(message.GetValue(f))))
                If answers.Count = 0 Then
                    f.DialogResult = DialogResult.Cancel
                Else
                    answers.Dequeue()(f)
                End If
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ticker.Dispose()
        live.Remove(Me)
    End Sub
End Class
