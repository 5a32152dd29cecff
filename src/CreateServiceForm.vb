' Lets the user enter up to four viewer files, each paired with a service name, and stores them in
' the shared ConversionData.CurrentTable. On load, the rows are filled from the table's ViewerFile
' slots and ActiveViewerFiles. The user can then type, browse for or drop a path into each row.
' Continue checks each non-blank row and packs the accepted rows into consecutive slots, starting
' at 1, in a copy of the slot array. The copy and the count are written back only when no row
' fails. The remaining handlers select text on focus, move focus on Return and filter dropped
' files.
Imports ACI_Message_Box

Partial Public Class CreateServiceForm

    Public Sub New()
        InitializeComponent()
        ' The Load handler is attached here rather than by a Handles clause, and after
        ' InitializeComponent, so the text boxes it looks up by name already exist when it runs.
        AddHandler Me.Load, AddressOf CreateServiceForm_Load
    End Sub

    Private Sub CreateServiceForm_Load(sender As Object, e As System.EventArgs)
        ' ReDim with upper bound 4 gives indices 0 to 4. The form uses slots 1 to 4, so slot 0
        ' stays unused and all four rows have a slot.
        If ConversionData.CurrentTable.ViewerFile Is Nothing Then ReDim ConversionData.CurrentTable.ViewerFile(4)

        ' Show the services already stored, slot 1 in row 0.
        For H = 0 To ConversionData.CurrentTable.ActiveViewerFiles - 1
            ' Rows are found by name, so row H means txteRCMFileName H and txtServiceName H. For
            ' example, with ActiveViewerFiles = 2, rows 0 and 1 are filled from slots 1 and 2.
            ConversionData.FindControlByName(Me, "txteRCMFileName" & H).Text = ConversionData.CurrentTable.ViewerFile(H + 1).ViewerFileName
            ConversionData.FindControlByName(Me, "txtServiceName" & H).Text = ConversionData.CurrentTable.ViewerFile(H + 1).ViewerFileFriendlyName
        Next
    End Sub

    ''' <summary>
    ''' Checks rows 0 to 3 in order and stops at the first bad row with a message. Blank rows are
    ''' skipped and the gaps are closed up: with paths only in rows 1 and 3, they land in slots 1
    ''' and 2 and the count becomes 2.
    ''' </summary>
    Private Sub cmdContinue_Click(sender As Object, e As System.EventArgs) Handles cmdContinue.Click
        'Initialize the active services count.
        Dim ActiveSvcs As Integer = 0
        ' The rows go into a copy of the slots, which is stored only once every row has passed.
        Dim Files() As ConversionData.ConversionTable.ViewerFileEntry = ConversionData.CurrentTable.ViewerFile.Clone()

        For H = 0 To 3

            ' Clears slots 1 to 4 of the copy as the loop goes. Saved entries are packed toward
            ' slot 1, so a slot written later in the loop has always been cleared first.
            Files(H + 1).ViewerFileName = ""


            Dim T As TextBox = CType(ConversionData.FindControlByName(Me, "txteRCMFileName" & H), TextBox)
            Dim NewFile As String = Trim(T.Text)

            ' After Trim, a path of only spaces counts as blank, and the row is skipped without
            ' any checks.
            If NewFile <> "" Then

                ' Only existence is checked here, so a typed path is accepted whatever its
                ' extension.
                If System.IO.File.Exists(NewFile) Then
                    T = CType(ConversionData.FindControlByName(Me, "txtServiceName" & H), TextBox)
                    If T.Text <> "" Then
                        ' ActiveSvcs is raised before it is used as an index, so the first
                        ' accepted row goes to slot 1.
                        ActiveSvcs += 1
                        Files(ActiveSvcs).ViewerFileName = NewFile
                        Files(ActiveSvcs).ViewerFileFriendlyName = Trim(T.Text)
                    Else

                        With New ACIMsgBox
                            ' The message joins the resource text, a blank line and the rejected
                            ' path, so the user can tell which row failed.
                            .Display(gRM.GetString("sUnitNeedsName") & vbNewLine & vbNewLine _
                                & NewFile, , gRM.GetString("sMsgBoxTitle"), , _
                                gRM.GetString("sOk"))
                        End With
                        ' Leaving here keeps the form open and leaves the stored slots and
                        ' ActiveViewerFiles unchanged.
                        Exit Sub
                    End If
                Else
                    With New ACIMsgBox
                        .Display(gRM.GetString("sInvalidViewerFile") & vbNewLine & vbNewLine _
                            & NewFile, , gRM.GetString("sMsgBoxTitle"), , _
                            gRM.GetString("sOk"))
                    End With
                    ' As with a missing name, the stored table is left as it was and the form
                    ' stays open for correction.
                    Exit Sub
                End If
            End If
        Next

        'Store the slots and set the number of active viewer files.
        ConversionData.CurrentTable.ViewerFile = Files
        ConversionData.CurrentTable.ActiveViewerFiles = ActiveSvcs

        ' Only the success path reaches this line, because every failure above returns first.
        Me.Close()

    End Sub
    Private Sub cmdBrowse_Click(sender As Object, _
                     e As System.EventArgs) Handles _
                    cmdBrowse0.Click, _
                     cmdBrowse1.Click, _
                     cmdBrowse2.Click, cmdBrowse3.Click

        ' The dialog is limited to .rvf files. The chosen path goes into the row whose button
        ' raised the event, found by comparing sender with each button.
        OpenFileDialog.Filter = "eRCM Viewer File (*.rvf)|*.rvf"

        If OpenFileDialog.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            If sender Is cmdBrowse0 Then
                txteRCMFileName0.Text = OpenFileDialog.FileName
            End If
            If sender Is cmdBrowse1 Then
                txteRCMFileName1.Text = OpenFileDialog.FileName
            End If
            If sender Is cmdBrowse2 Then
                txteRCMFileName2.Text = OpenFileDialog.FileName
            End If
            If sender Is cmdBrowse3 Then
                txteRCMFileName3.Text = OpenFileDialog.FileName
            End If
        End If

    End Sub
#Region " Selection Sub-Routines "
    ''' <summary>
    ''' Set after the first mouse click in a focused box and cleared on Leave, so that only this
    ''' first click selects all the text.
    ''' </summary>
    Dim blnHaveEntered As Boolean
    Private Sub Generic_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                                            txteRCMFileName0.Enter, _
                                            txteRCMFileName1.Enter, _
                                            txteRCMFileName2.Enter, _
                                            txteRCMFileName3.Enter, _
                                            txtServiceName0.Enter, _
                                            txtServiceName1.Enter, _
                                            txtServiceName2.Enter, _
                                            txtServiceName3.Enter

        Dim Txt As TextBox = CType(sender, TextBox)
        With Txt
            .SelectionStart = 0
            .SelectionLength = .Text.Length
        End With
    End Sub

    ''' <summary>
    ''' A click places the caret and undoes the select-all done on Enter, so the first click selects
    ''' everything again. Later clicks, while blnHaveEntered is True, place the caret normally.
    ''' </summary>
    Private Sub Generic_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
                                            txteRCMFileName0.MouseClick, _
                                            txteRCMFileName1.MouseClick, _
                                            txteRCMFileName2.MouseClick, _
                                            txteRCMFileName3.MouseClick, _
                                            txtServiceName0.MouseClick, _
                                            txtServiceName1.MouseClick, _
                                            txtServiceName2.MouseClick, _
                                            txtServiceName3.MouseClick

        If Not blnHaveEntered = True Then
            Dim Txt As TextBox = CType(sender, TextBox)
            With Txt
                .SelectionStart = 0
                .SelectionLength = .Text.Length
            End With
            blnHaveEntered = True
        End If
    End Sub

    Private Sub Generic_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                                            txteRCMFileName0.Leave, _
                                            txteRCMFileName1.Leave, _
                                            txteRCMFileName2.Leave, _
                                            txteRCMFileName3.Leave, _
                                            txtServiceName0.Leave, _
                                            txtServiceName1.Leave, _
                                            txtServiceName2.Leave, _
                                            txtServiceName3.Leave

        ' Resetting here means the next box entered gets its select-all click again.
        blnHaveEntered = False
    End Sub

    Private Sub Generic_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
                                            txteRCMFileName0.KeyPress, _
                                            txteRCMFileName1.KeyPress, _
                                            txteRCMFileName2.KeyPress, _
                                            txteRCMFileName3.KeyPress, _
                                            txtServiceName0.KeyPress, _
                                            txtServiceName1.KeyPress, _
                                            txtServiceName2.KeyPress, _
                                            txtServiceName3.KeyPress

        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            ' Return acts like Tab: focus moves forward to the next tab stop, searching nested
            ' containers and wrapping past the last control.
            Me.SelectNextControl(sender, True, True, True, True)
        End If

    End Sub

    Private Sub Generic_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
                                            txtServiceName0.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Only txtServiceName0 has this handler. SuppressKeyPress also stops the KeyPress
            ' event, so Return in this box does not reach Generic_KeyPress and focus does not
            ' move.
            e.SuppressKeyPress = True
        End If

    End Sub


#End Region

#Region " Drag and Drop "

    Private Sub txteRCMFileName_DragDrop(sender As Object,
                             e As System.Windows.Forms.DragEventArgs) _
                             Handles txteRCMFileName0.DragDrop, _
                             txteRCMFileName1.DragDrop, _
                             txteRCMFileName2.DragDrop, _
                             txteRCMFileName3.DragDrop


        ' Only the first dropped path is used, and any others in the list are ignored.
        Dim FileList() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim ext As String

        Dim Txt As TextBox = CType(sender, TextBox)
        ext = System.IO.Path.GetExtension(FileList(0))
        ' The comparison ignores case, so a file ending in ".RVF" is taken too.
        If LCase(ext) = ".rvf" Then
            ' A file with another extension leaves the text unchanged and shows no message.
            Txt.Text = FileList(0)
        End If

    End Sub

    Private Sub txteRCMFileName_DragEnter(sender As Object, _
                                  e As System.Windows.Forms.DragEventArgs) _
                                  Handles txteRCMFileName0.DragEnter, _
                                  txteRCMFileName1.DragEnter, _
                                  txteRCMFileName2.DragEnter, _
                                  txteRCMFileName3.DragEnter

        ' Anything other than a file list gets no drop effect, so it cannot be dropped and
        ' DragDrop never runs for it.
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub


#End Region

End Class
