' Shows the license text, records acceptance as a per-user registry value and closes, or ends the
' whole application on rejection. It can also print the text across several pages. Printing copies
' the text box into LegalText, then each PrintPage call draws what fits and trims it off, so
' LegalText must be set before Print runs.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Drawing.Printing

Public Class LicenseAgreementForm

    Friend Const LicenseKey As String = "Software\NORLETEC's eRCM MultiServices\"

    Private LegalText As String

    Private Sub LicenseAgreementForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Puts the caret at the start with nothing selected, so the text is not shown highlighted
        ' when the form opens.
        txtLegal.SelectionStart = 0
        txtLegal.SelectionLength = 0
        txtLegal.Select()
    End Sub

    ''' <summary>
    ''' End stops the whole application at once, not just this form.
    ''' </summary>
    Private Sub cmdReject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReject.Click

        End

    End Sub

    Private Sub cmdAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        Dim regKey As RegistryKey
        ' Opens the key writable under the current user, because SetValue needs write access.
        regKey = Registry.CurrentUser.OpenSubKey(LicenseKey, True)
        regKey.SetValue("LicenseAccept", "1")
        regKey.Close()
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        LegalText = txtLegal.Text

        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim chars As Integer = 0
        Dim lines As Integer = 0

        ' Counts how many characters fit inside the margins. For example, if 1,200 of 3,000
        ' characters fit, page one drops them and printing goes on from character 1,200.
        e.Graphics.MeasureString(LegalText, Me.Font, e.MarginBounds.Size, StringFormat.GenericTypographic, chars, lines)
        e.Graphics.DrawString(LegalText, Me.Font, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)

        LegalText = LegalText.Substring(chars)
        ' Requests another page only while text remains, so empty text prints a single page.
        e.HasMorePages = LegalText.Length > 0

    End Sub

End Class
