' Stand-in for the outside ACI_Message_Box library: a modal message with a title and one button.
Namespace ACI_Message_Box

    Public Class ACIMsgBox

        Public Sub Display(ByVal message As String, Optional ByVal buttons As Object = Nothing,
                           Optional ByVal title As String = "", Optional ByVal icon As Object = Nothing,
                           Optional ByVal buttonText As String = "OK")
            Using box As New Form, layout As New FlowLayoutPanel, text As New Label, button As New Button
                text.Text = message
                text.AutoSize = True
                button.Text = buttonText
                button.DialogResult = DialogResult.OK
                layout.FlowDirection = FlowDirection.TopDown
                layout.AutoSize = True
                layout.Controls.AddRange({text, button})
                box.Text = title
                box.AutoSize = True
                box.AutoSizeMode = AutoSizeMode.GrowAndShrink
                box.FormBorderStyle = FormBorderStyle.FixedDialog
                box.StartPosition = FormStartPosition.CenterScreen
                box.AcceptButton = button
                box.Controls.Add(layout)
                box.ShowDialog()
            End Using
        End Sub

    End Class

End Namespace
