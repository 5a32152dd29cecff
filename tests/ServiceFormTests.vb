''' <summary>
''' Drives CreateServiceForm's numbered rows of service name and viewer file boxes through browsing,
''' drag and drop, Return and click handling, and Continue, which validates the rows and stores them
''' in ConversionData.CurrentTable. The constructor gives each test a fresh table, and ViewerFile
''' writes real files because Continue rejects missing ones. Raise and PressReturn call Control's
''' protected handlers through reflection, so events fire without a real mouse or keyboard.
''' </summary>
Public Class ServiceFormTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each one starts from an empty table.
    ''' </summary>
    Public Sub New()
        ConversionData.CurrentTable = New ConversionData.ConversionTable
    End Sub

    Private Shared Function ViewerFile(ByVal name As String) As String
        ViewerFile = Path.Combine(Path.GetTempPath(), name)
        File.WriteAllText(ViewerFile, "viewer data")
    End Function

    <Fact>
    Public Sub BrowsePutsTheChosenFileIntoItsOwnRow()
        Dim chosen As String = ViewerFile("browse.rvf")
        Using form As New CreateServiceForm
            form.Show()
            form.txteRCMFileName2.Text = "before"
            ' Mono's dialog otherwise opens in the folder it last showed, which may be gone.
            form.OpenFileDialog.InitialDirectory = Path.GetTempPath()
            ' Cancel must leave the row's earlier text as it was.
            WhenFormOpens(Sub(dialog) ClickButton(dialog, "Cancel"))
            form.cmdBrowse2.PerformClick()
            Assert.Equal("before", form.txteRCMFileName2.Text)

            WhenFormOpens(Sub(dialog)
                                ' Typing the path into the dialog's first empty combo box and
                                ' clicking Open chooses the file as a user would.
                                dialog.Controls.OfType(Of ComboBox).First(Function(box) box.Text = "").Text = chosen
                                ClickButton(dialog, "Open")
                            End Sub)
            form.cmdBrowse2.PerformClick()
            Assert.Equal(chosen, form.txteRCMFileName2.Text)
            ' Row 1 stays empty, since the file goes only to the row whose button was clicked.
            Assert.Equal("", form.txteRCMFileName1.Text)
            Assert.EndsWith("|*.rvf", form.OpenFileDialog.Filter)
        End Using
    End Sub

    <Fact>
    Public Sub ContinueStoresFilledRowsPackedFromSlotOneAndLoadShowsThem()
        Dim first As String = ViewerFile("first.rvf"), third As String = ViewerFile("third.rvf")
        Using form As New CreateServiceForm
            form.Show()
            form.txtServiceName0.Text = "North"
            form.txteRCMFileName0.Text = first
            form.txtServiceName2.Text = "South"
            ' The spaces check that Continue trims the path, since the stored name below has none.
            form.txteRCMFileName2.Text = " " & third & " "
            form.cmdContinue.PerformClick()
            Assert.False(form.Visible)
        End Using

        ' Row 1 is empty and skipped, so rows 0 and 2 land in slots 1 and 2 and ActiveViewerFiles
        ' is 2.
        Assert.Equal(2, ConversionData.CurrentTable.ActiveViewerFiles)
        Assert.Equal(first, ConversionData.CurrentTable.ViewerFile(1).ViewerFileName)
        Assert.Equal("South", ConversionData.CurrentTable.ViewerFile(2).ViewerFileFriendlyName)
        Assert.Equal(third, ConversionData.CurrentTable.ViewerFile(2).ViewerFileName)
        Using form As New CreateServiceForm
            form.Show()
            Assert.Equal("North", form.txtServiceName0.Text)
            ' A new form loads the packed table: slot 2's file now shows in row 1, and row 2 stays
            ' empty.
            Assert.Equal(third, form.txteRCMFileName1.Text)
            Assert.Equal("", form.txteRCMFileName2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ContinueShowsTheMessageAndStaysOpenForAMissingNameOrFileAndKeepsTheStoredServices()
        Dim stored As String = ViewerFile("stored.rvf"), missing As String = Path.Combine(Path.GetTempPath(), "missing.rvf")
        ' Slot 1 holds an earlier stored service that a failed Continue must leave in place.
        ReDim ConversionData.CurrentTable.ViewerFile(4)
        ConversionData.CurrentTable.ViewerFile(1).ViewerFileName = stored
        ConversionData.CurrentTable.ActiveViewerFiles = 1
        Using form As New CreateServiceForm
            form.Show()
            form.txtServiceName0.Text = ""
            ' Both rows leave the name empty: with an existing file the message is sUnitNeedsName,
            ' and with a missing file it is sInvalidViewerFile, so the file is checked before the
            ' name.
            For Each row In {New With {.File = stored, .Message = "sUnitNeedsName"}, New With {.File = missing, .Message = "sInvalidViewerFile"}}
                form.txteRCMFileName0.Text = row.File
                Dim shown As String = "", title As String = ""
                WhenFormOpens(Sub(dialog)
                                    shown = DialogText(dialog)
                                    title = dialog.Text
                                    ClickButton(dialog, gRM.GetString("sOk"))
                                End Sub)
                form.cmdContinue.PerformClick()

                ' Expected text: the resource message, two line breaks, then the file path.
                Assert.Equal(gRM.GetString(row.Message) & vbNewLine & vbNewLine & row.File, shown)
                Assert.Equal(gRM.GetString("sMsgBoxTitle"), title)
                Assert.True(form.Visible)
                Assert.Equal(1, ConversionData.CurrentTable.ActiveViewerFiles)
                Assert.Equal(stored, ConversionData.CurrentTable.ViewerFile(1).ViewerFileName)
            Next
        End Using
    End Sub

    Private Shared Sub Raise(ByVal box As TextBox, ByVal handler As String, ByVal e As Object)
        ' GetMethod finds the protected instance method by name; a wrong name gives Nothing, and
        ' Invoke on it then throws.
        GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {e})
    End Sub

    <Fact>
    Public Sub DropTakesTheFirstFileOnlyWhenItEndsInRvf()
        Using form As New CreateServiceForm
            For Each dropped In {"/data/plant.rvf", "/data/other.txt"}
                Dim drag As New DragEventArgs(New DataObject(DataFormats.FileDrop, {dropped, "/data/second.rvf"}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
                Raise(form.txteRCMFileName3, "OnDragEnter", drag)
                ' Copy is expected for the .txt drop too, so the extension is judged only on drop.
                Assert.Equal(DragDropEffects.Copy, drag.Effect)
                Raise(form.txteRCMFileName3, "OnDragDrop", drag)
            Next
            ' The .txt drop left the text unchanged, and second.rvf was ignored both times.
            Assert.Equal("/data/plant.rvf", form.txteRCMFileName3.Text)
        End Using
    End Sub

    ''' <summary>Return as the message loop hands it on: key down, then the character.</summary>
    Private Shared Sub PressReturn(ByVal box As TextBox)
        ' &H100 and &H102 are WM_KEYDOWN and WM_CHAR, and 13 is the Return key.
        For Each code As Integer In {&H100, &H102}
            Dim key As Message = Message.Create(box.Handle, code, New IntPtr(13), IntPtr.Zero)
            ' A message that PreProcessMessage handles is consumed there, as in the message loop;
            ' otherwise WndProc gets it.
            If Not box.PreProcessMessage(key) Then Raise(box, "WndProc", key)
        Next
    End Sub

    <Fact>
    Public Sub EnteringSelectsAndReturnMovesOnExceptInTheFirstName()
        Using form As New CreateServiceForm
            form.Show()
            form.txtServiceName1.Text = "Pump"
            form.txtServiceName1.Focus()
            Assert.Equal(4, form.txtServiceName1.SelectionLength)

            PressReturn(form.txtServiceName1)
            Assert.Same(form.txteRCMFileName1, form.ActiveControl)

            ' The first click selects the text; a later one leaves the selection to the click.
            Dim click As New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)
            form.txteRCMFileName1.Text = "a.rvf"
            Raise(form.txteRCMFileName1, "OnMouseClick", click)
            Assert.Equal(5, form.txteRCMFileName1.SelectionLength)
            form.txteRCMFileName1.SelectionLength = 0
            Raise(form.txteRCMFileName1, "OnMouseClick", click)
            Assert.Equal(0, form.txteRCMFileName1.SelectionLength)

            form.txtServiceName0.Focus()
            PressReturn(form.txtServiceName0)
            Assert.Same(form.txtServiceName0, form.ActiveControl)
        End Using
    End Sub

End Class
