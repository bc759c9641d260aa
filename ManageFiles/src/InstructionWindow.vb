' A dialog that collects a destination file name and a start and end range, shows the range in
' bytes, KB, MB or GB, and reports it in bytes through valuesAccepted. The constructor fills the
' text boxes and stores EOF, the file's size in bytes. The unit radio buttons call
' CurrType_Change, which rescales both boxes. The Leave handlers and the EOF link pass text
' through doFix, which strips the text down to a number with two decimals. CurrType is the shared
' state: every conversion multiplies or divides by it, so it must match the unit the boxes
' display.
Partial Public Class InstructionWindow

    Public Sub New(ByVal destFileName As String, ByVal startSize As String, ByVal endSize As String, ByVal EOF As Long)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        tbFilename.Text = destFileName
        tbStartSize.Text = startSize
        tbEndSize.Text = endSize
        ' CurrType starts at BYTES_VAL, so the given start and end strings are read as bytes until
        ' a unit button changes it.
        Me.EOF = EOF
    End Sub

#Region " Control Management procedures "

    ''' <summary>
    ''' Size of the file in bytes: the upper bound for the end position and the value the EOF link
    ''' inserts.
    ''' </summary>
    Private EOF As Long
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim startpos, endpos As Double
        Try
            startpos = Double.Parse(Me.tbStartSize.Text)
            endpos = Double.Parse(Me.tbEndSize.Text)
            If endpos < startpos Then
                MsgBox("End Position Cannot be lesser than the Start Position")
                Exit Sub
            ElseIf endpos * CurrType > EOF Then
                MsgBox("End value is too large. Maximum size for this file is " & CStr(EOF))
                Exit Sub
            End If


        Catch cex As Exception
            ' A parse failure in either box lands here, and the form stays open for correction.
            MsgBox("Please Check the values", MsgBoxStyle.Information, "An error occurred")
            Exit Sub
        End Try

        ' Positions are sent in bytes, so 1.5 KB becomes 1536. The event is raised before Dispose,
        ' so handlers run while the form still exists. Closing first ends the modal dialog, so the
        ' window that showed it is enabled again.
        RaiseEvent valuesAccepted(Me.tbFilename.Text, CLng(startpos * CurrType), CLng(endpos * CurrType))

        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub lnkEOF_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEOF.LinkClicked
        ' Shows EOF in the current unit, so 1536 bytes in KB gives "1.5000000000" and then "1.50".
        ' doFix truncates rather than rounds, which keeps the result at or below EOF.
        tbEndSize.Text = doFix((EOF / CurrType).ToString("F10"))
    End Sub

    Private Sub rbBytes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBytes.CheckedChanged
        ' Because Checked is not tested, the handler runs on uncheck as well as check; a call with
        ' the unit already in CurrType rescales by 1 and only reformats.
        CurrType_Change(BYTES_VAL)
    End Sub

    Private Sub rbKBs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbKBs.CheckedChanged
        CurrType_Change(KB_VAL)
    End Sub

    Private Sub rbMBs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMBs.CheckedChanged
        CurrType_Change(MB_VAL)
    End Sub

    Private Sub rbGBs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGBs.CheckedChanged
        CurrType_Change(GB_VAL)
    End Sub

#End Region

#Region " Conversion and Manipulation functions "

    Private Sub CurrType_Change(ByVal newType As Long)
        Try
            ' Rescales from the old unit (CurrType) to the new one and truncates in the new unit.
            ' For example, 2048 bytes becomes 2048 / 1024 * 1 = "2.00" when switching to KB, and
            ' 25000 bytes becomes "24.41". Fixed-point text keeps small values out of exponent form.
            Dim startSize As Double = Double.Parse(doFix(tbStartSize.Text)) / newType * CurrType
            Dim endSize As Double = Double.Parse(doFix(tbEndSize.Text)) / newType * CurrType
            CurrType = newType
            tbStartSize.Text = doFix(startSize.ToString("F10"))
            tbEndSize.Text = doFix(endSize.ToString("F10"))
        Catch ex As Exception
            ' The Visible test keeps the message from appearing while the form is still being
            ' built.
            If Me.Visible Then MsgBox("A Number is invalid." & ex.Message)
        Finally
            ' The new unit is set even on failure, so the old numbers stay in the boxes but are
            ' read in the new unit.
            CurrType = newType
        End Try
    End Sub

    Private Function doFix(ByVal num As String) As String
        ' Truncates to two decimals, so "1.5000000000" becomes "1.50"; in bytes, "12.9" becomes
        ' "12".
        Return MaxDecimals(scoopNumbers(num), 2)
    End Function

    ''' <summary>
    ''' Keeps only digits and the first dot. Signs, separators and exponent letters are dropped, so
    ''' "-1,024" becomes "1024".
    ''' </summary>
    Private Function scoopNumbers(ByVal number As String) As String
        Dim i As Integer
        Dim coppied As Boolean = False
        Dim crtStr As String = ""
        Dim iArr() As Char
        iArr = number.ToCharArray()
        For i = 0 To iArr.Length - 1
            If iArr(i) = "."c Or Char.IsDigit(iArr(i)) Then
                If Not iArr(i) = "."c Or Not coppied Then
                    crtStr &= iArr(i)
                    If iArr(i) = "."c Then coppied = True
                End If
            End If
        Next
        Return crtStr
    End Function

    Private Function MaxDecimals(ByVal number As String, ByVal max As Integer) As String
        Dim num, pos As Integer
        pos = number.IndexOf(".")
        If pos = -1 Then
            ' Text with no dot gets ".00" added even in bytes, so "1024" stays "1024.00".
            Return (number & ".00")
        End If
        ' Padding with "00" makes the two-digit Substring safe for short fractions: "3.5" becomes
        ' "3.500", which yields "50" and the result "3.50".
        number &= "00"
        num = Integer.Parse(number.Substring(pos + 1, max))
        Dim retStr As String = number.Substring(0, pos)
        If CurrType <> BYTES_VAL Then retStr &= "." & num.ToString("00")
        Return retStr
    End Function

    Private Sub tbStartSize_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbStartSize.Leave
        Try
            tbStartSize.Text = doFix(tbStartSize.Text)
        Catch
            ' Any failure in reformatting resets the box to zero rather than leaving text that
            ' cannot be parsed.
            tbStartSize.Text = "0"
        End Try
    End Sub

    Private Sub tbEndSize_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbEndSize.Leave
        Try
            tbEndSize.Text = doFix(tbEndSize.Text)
        Catch
            tbEndSize.Text = "0"
        End Try
    End Sub

    Private ReadOnly BYTES_VAL As Integer = 1
    Private ReadOnly KB_VAL As Integer = 1024
    Private ReadOnly MB_VAL As Long = 1024 * 1024
    Private ReadOnly GB_VAL As Long = 1024 * 1024 * 1024
    ''' <summary>
    ''' Multiplier of the unit currently shown, in bytes per unit.
    ''' </summary>
    Private CurrType As Long = BYTES_VAL
#End Region

#Region " Events and Methods of the outer-world "
    Public Event valuesAccepted(ByVal destFileName As String, ByVal startPos As Long, ByVal endPos As Long)

#End Region

End Class
