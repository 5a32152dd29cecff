' The tests share ConversionData.CurrentTable and the open forms, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Dialogs

    ''' <summary>
    ''' Starts a timer that hands the first modal dialog it sees to answer, which must close it; with
    ''' modal False, it hands on every form that is open, until the test stops it. The timer runs in
    ''' the message loop of the test's own thread, so the test never waits on the dialog.
    ''' </summary>
    Function WhenFormOpens(ByVal answer As Action(Of Form), Optional ByVal modal As Boolean = True) As Timer
        Dim ticker As New Timer With {.Interval = 100}
        AddHandler ticker.Tick,
            Sub()
                For Each open As Form In Application.OpenForms
                    If open.Visible AndAlso (open.Modal OrElse Not modal) Then
                        If modal Then ticker.Stop()
                        answer(open)
                        Exit Sub
                    End If
                Next
            End Sub
        ticker.Start()
        Return ticker
    End Function

    ''' <summary>Clicks the button with this text on the dialog.</summary>
    Sub ClickButton(ByVal parent As Control, ByVal text As String)
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then
                CType(child, Button).PerformClick()
                Exit Sub
            End If
            ClickButton(child, text)
        Next
    End Sub

    ''' <summary>All the text that the dialog's labels show.</summary>
    Function DialogText(ByVal parent As Control) As String
        DialogText = ""
        For Each child As Control In parent.Controls
            DialogText &= If(TypeOf child Is Label, child.Text, "") & DialogText(child)
        Next
    End Function

    ''' <summary>Runs a program and gives what it writes to standard output.</summary>
    Function Run(ByVal program As String, ByVal arguments As String) As String
        Dim start As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using running As Process = Process.Start(start)
            Run = running.StandardOutput.ReadToEnd()
            running.WaitForExit()
        End Using
    End Function

End Module
