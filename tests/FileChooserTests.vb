''' <summary>
''' Drives a FileChooser hosted on a shown form through two Browse clicks. DialogAnswers picks a
''' temp file in the first file dialog, after recording the texts of that dialog's combo boxes, and
''' cancels the second dialog. The test checks that both dialogs carried the set title and that
''' FileChoosen came once, ahead of the two BrowseClicked events. It also checks that a cancel keeps
''' the chosen path, and that resizing leaves the text box the width the button does not use, less
''' 20.
''' </summary>
Public Class FileChooserTests
    <Fact>
    Public Sub BrowseChoosesAFileOrCancels()
        Dim file As String = IO.Path.GetTempFileName()
        Dim chooser As New FileChooser.FileChooser With {.DialogTitle = "Pick a part", .Filter = "Parts (*.part*)|*.part*", .CheckFileExists = True}
        Dim events As New List(Of String)
        AddHandler chooser.FileChoosen, Sub(name) events.Add("FileChoosen " & name)
        AddHandler chooser.BrowseClicked, Sub() events.Add("BrowseClicked")
        Dim filters As New List(Of String)
        Dim host As New Form
        host.Controls.Add(chooser)
        host.Show()
        Using answers As New DialogAnswers(Sub(f)
                                               filters.AddRange(f.Controls.OfType(Of ComboBox)().Select(Function(c) c.Text))
                                               DialogAnswers.ChooseFile(file)(f)
                                           End Sub, DialogAnswers.Press(DialogResult.Cancel))
            chooser.btnBrowse.PerformClick()
            Assert.Equal(file, chooser.filePath)
            chooser.btnBrowse.PerformClick()
            Assert.Equal({"Pick a part", "Pick a part"}, answers.Said)
        End Using
        Assert.Contains("Parts (*.part*)", filters)
        Assert.Equal({"FileChoosen " & file, "BrowseClicked", "BrowseClicked"}, events)
        Assert.Equal(file, chooser.filePath)

        chooser.Width = 300
        Assert.Equal(300 - chooser.btnBrowse.Width - 20, chooser.tbFilePath.Width)
        host.Dispose()
        IO.File.Delete(file)
    End Sub
End Class
