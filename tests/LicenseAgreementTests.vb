''' <summary>Each test leaves the program's key as it found it.</summary>
Public Class LicenseAgreementTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so these fields snapshot the key and its
    ''' LicenseAccept value before the test, and Dispose puts them back.
    ''' </summary>
    Private ReadOnly HadKey As Boolean = Registry.CurrentUser.OpenSubKey(LicenseAgreementForm.LicenseKey) IsNot Nothing
    Private ReadOnly Accepted As Object = Stored()

    Public Sub Dispose() Implements IDisposable.Dispose
        ' False lets the delete pass quietly when no key was created.
        If HadKey Then Store(Accepted) Else Registry.CurrentUser.DeleteSubKeyTree(LicenseAgreementForm.LicenseKey, False)
    End Sub

    Private Shared Function Stored() As Object
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(LicenseAgreementForm.LicenseKey)
            ' Gives Nothing when either the key or the value is absent.
            Return key?.GetValue("LicenseAccept")
        End Using
    End Function

    ''' <summary>Stores LicenseAccept, or removes it for Nothing.</summary>
    Private Shared Sub Store(ByVal accept As Object)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(LicenseAgreementForm.LicenseKey)
            If accept Is Nothing Then key.DeleteValue("LicenseAccept", False) Else key.SetValue("LicenseAccept", accept)
        End Using
    End Sub

    ''' <summary>Runs the start, hands each form it shows to answer, and gives the forms in order.</summary>
    Private Shared Function Start(ByVal answer As Action(Of Form)) As List(Of Type)
        Dim shown As New List(Of Type)
        ' modal False is needed because Application.Run shows its forms modelessly; answer must
        ' close each form, or the form is recorded again on every tick while it stays open.
        Dim ticker As Timer = WhenFormOpens(Sub(open)
                                                shown.Add(open.GetType())
                                                answer(open)
                                            End Sub, modal:=False)
        Startup.Main()
        ' Stopped so that it cannot answer the forms of a later test.
        ticker.Stop()
        Return shown
    End Function

    <Fact>
    Public Sub StartShowsTheAgreementUntilAcceptedThenTheServicesAndWritesThem()
        Store(Nothing)
        ' Closing the unaccepted agreement ends Main before the service form and stores nothing.
        Assert.Equal({GetType(LicenseAgreementForm)}, Start(Sub(open) open.Close()))
        Assert.Null(Stored())

        Store("1")
        ' Slot 0 of the array stays unused because Main counts from 1 to ActiveViewerFiles.
        ConversionData.CurrentTable = New ConversionData.ConversionTable With {.ActiveViewerFiles = 1, .ViewerFile = New ConversionData.ConversionTable.ViewerFileEntry(4) {}}
        ConversionData.CurrentTable.ViewerFile(1) = New ConversionData.ConversionTable.ViewerFileEntry With {.ViewerFileFriendlyName = "North", .ViewerFileName = "/data/north.rvf"}
        Dim output As New StringWriter, console As TextWriter = System.Console.Out
        ' Captures Main's tab-separated lines; Finally restores the console even when the assert
        ' fails.
        System.Console.SetOut(output)
        Try
            Assert.Equal({GetType(CreateServiceForm)}, Start(Sub(open) open.Close()))
        Finally
            System.Console.SetOut(console)
        End Try
        Assert.Equal("1" & vbTab & "North" & vbTab & "/data/north.rvf" & Environment.NewLine, output.ToString())
    End Sub

    <Fact>
    Public Sub AcceptStoresTheAcceptanceAndTheServicesFollow()
        Store(Nothing)
        Dim shown As List(Of Type) = Start(Sub(open)
                                               If TypeOf open Is LicenseAgreementForm Then
                                                   ' Accept must store "1" so that Main's second check
                                                   ' passes and the service form follows.
                                                   CType(open, LicenseAgreementForm).cmdAccept.PerformClick()
                                               Else
                                                   open.Close()
                                               End If
                                           End Sub)
        Assert.Equal({GetType(LicenseAgreementForm), GetType(CreateServiceForm)}, shown)
        Assert.Equal("1", Stored())
    End Sub

    <Fact>
    Public Sub RejectEndsTheProgramAndStoresNothing()
        ' The program runs as its own process under mono with HOME set to a fresh empty folder, so
        ' the registry files it keeps there start empty and can be searched afterward.
        Dim home As String = Path.Combine(Path.GetTempPath(), "reject-home")
        If Directory.Exists(home) Then Directory.Delete(home, True)
        Directory.CreateDirectory(home)
        Dim start As New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LicenseAgreement.exe")) With {.UseShellExecute = False}
        start.EnvironmentVariables("HOME") = home
        Using program As Process = Process.Start(start)
            ' Reject's middle, in the agreement's window.
            Run("timeout", "30 xdotool search --sync --onlyvisible --name ""^Licence Agreement$"" mousemove --window %1 528 432 click 1")
            ' The wait matches the 30-second timeout on xdotool; a hung program is killed before
            ' the assert so that it does not outlive the test.
            Dim ended As Boolean = program.WaitForExit(30000)
            If Not ended Then program.Kill()
            Assert.True(ended)
            Assert.Equal(0, program.ExitCode)
        End Using
        ' Rejecting must leave no LicenseAccept in any values.xml under that HOME.
        Assert.DoesNotContain(Directory.GetFiles(home, "values.xml", SearchOption.AllDirectories), Function(values) File.ReadAllText(values).Contains("LicenseAccept"))
    End Sub

    <Fact>
    Public Sub PrintPrintsALongAgreementPageAfterPageAndCancelPrintsNothing()
        Dim printed As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim started As Date = Date.Now
        Using form As New LicenseAgreementForm
            form.Show()
            Dim prints As Integer = 0
            ' BeginPrint fires once for each actual print, so cancelling the dialog must leave the
            ' count at 0.
            AddHandler form.PrintDocument1.BeginPrint, Sub() prints += 1
            ' 150 clause lines make the text long enough to need several pages.
            form.txtLegal.Text = String.Join(vbNewLine, Enumerable.Range(1, 150).Select(Function(clause) "Clause " & clause & " of the agreement."))
            WhenFormOpens(Sub(dialog) ClickButton(dialog, "Cancel"))
            form.cmdPrint.PerformClick()
            Assert.Equal(0, prints)
            WhenFormOpens(Sub(dialog) ClickButton(dialog, "OK"))
            form.cmdPrint.PerformClick()
            Assert.Equal(1, prints)
        End Using

        ' Every print of the PDF printer lands under one file name, so this print is the file written since.
        Dim pdfs As String() = {}
        ' Polls up to 120 times, half a second apart (about a minute), until a PDF newer than
        ' started exists and lpstat -o shows no pending jobs.
        For wait = 1 To 120
            If Directory.Exists(printed) Then pdfs = Directory.GetFiles(printed).Where(Function(pdf) File.GetLastWriteTime(pdf) >= started).ToArray()
            If pdfs.Length > 0 AndAlso Run("lpstat", "-o") = "" Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.Single(pdfs)
        ' A count of 2 to 9 pages shows that printing carried on past the first page.
        Assert.Matches("Pages:\s+[2-9]", Run("pdfinfo", pdfs(0)))
        Assert.Contains("Clause 1 of the agreement.", Run("pdftotext", pdfs(0) & " -"))
    End Sub

End Class
