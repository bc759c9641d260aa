''' <summary>
''' A user control that pairs a path text box with a browse button that opens a file dialog.
''' Clicking the button, or calling InvokeFileDialog, applies the stored dialog title and shows the
''' dialog modally over ParentWindow. If the user accepts a file, the dialog's FileOk handler copies
''' the name into the text box and raises FileChoosen. BrowseClicked is raised after the dialog
''' closes, so it follows FileChoosen. Most properties pass straight through to the button or
''' dialog, while DialogTitle and Description are kept in fields.
''' </summary>
Public Class FileChooser
    Public Event FileChoosen(ByVal fileName As String)
    Public Event BrowseClicked()
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' Browse applies dgTitle, so it starts as the designer's title.
        dgTitle = ofdChoosenFile.Title

    End Sub

#End Region
    ''' <summary>
    ''' Holds the last accepted file name and is set only in FileOk, so typing in the text box does
    ''' not change it.
    ''' </summary>
    Dim strChoosenFile As String
#Region " File Sharing Functions "

    Private parentWin As System.Windows.Forms.IWin32Window = Nothing

    Public Property ParentWindow() As System.Windows.Forms.IWin32Window
        Get
            Return parentWin
        End Get
        Set(ByVal Value As System.Windows.Forms.IWin32Window)
            parentWin = Value
        End Set
    End Property

    ''' <summary>
    ''' Keeps a 20-pixel gap beside the button, e.g. a 264-wide control with a 75-wide button gives
    ''' a 169-wide box.
    ''' </summary>
    Private Sub FileChooser_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        tbFilePath.Width = Me.Width - btnBrowse.Width - 20
    End Sub
    Public Property filePath() As String
        Get
            Return tbFilePath.Text
        End Get
        Set(ByVal Value As String)
            ' Nothing is stored as an empty string.
            If Value Is Nothing Then
                tbFilePath.Text = ""
            Else
                tbFilePath.Text = Value
            End If
        End Set
    End Property


    Private dgTitle As String

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' The title is copied each time the dialog opens, so a new DialogTitle takes effect on the
        ' next browse.
        ofdChoosenFile.Title = dgTitle
        ' ShowDialog blocks until the dialog closes, and the FileOk handler runs inside this call.
        ofdChoosenFile.ShowDialog(ParentWindow)
        ' Raised whether the user accepted or cancelled.
        RaiseEvent BrowseClicked()
    End Sub

    Private Sub ofdChoosenFile_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ofdChoosenFile.FileOk
        strChoosenFile = ofdChoosenFile.FileName
        tbFilePath.Text = strChoosenFile
        RaiseEvent FileChoosen(strChoosenFile)
    End Sub

    Public Property ButtonBgColor() As System.Drawing.Color
        Get
            Return btnBrowse.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            btnBrowse.BackColor = Value
        End Set
    End Property
    Public Sub InvokeFileDialog(ByVal parent As System.Windows.Forms.ContainerControl)
        ' The parent is passed only as the sender, which btnBrowse_Click does not use, so the
        ' dialog's owner is still ParentWindow.
        Me.btnBrowse_Click(parent, Nothing)
    End Sub
    Public Property CheckFileExists() As Boolean
        Get
            Return ofdChoosenFile.CheckFileExists
        End Get
        Set(ByVal Value As Boolean)
            ofdChoosenFile.CheckFileExists = Value
        End Set
    End Property
#End Region
#Region "File chooser public properties"
    Public Property ButtonBgImage() As System.Drawing.Image
        Get
            Return btnBrowse.BackgroundImage
        End Get
        Set(ByVal Value As System.Drawing.Image)
            btnBrowse.BackgroundImage = Value
        End Set
    End Property

    Public Property DialogTitle() As String
        Get
            Return dgTitle
        End Get
        Set(ByVal Value As String)
            dgTitle = Value
        End Set
    End Property

    Public Property Filter() As String
        Get
            Return ofdChoosenFile.Filter
        End Get
        Set(ByVal Value As String)
            ofdChoosenFile.Filter = Value
        End Set
    End Property

    ''' <summary>
    ''' Only stored and returned; nothing in this class reads it.
    ''' </summary>
    Private fileDescription As String

    Public Property Description() As String
        Get
            Return fileDescription
        End Get
        Set(ByVal Value As String)
            fileDescription = Value
        End Set
    End Property
#End Region
End Class
