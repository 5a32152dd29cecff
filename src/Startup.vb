''' <summary>
''' Gates the program on a stored acceptance: Main makes sure the license key exists, shows the
''' agreement if LicenseAccepted finds no "1", ends if there is still none, then runs the service
''' form and prints each active viewer file.
''' </summary>
Module Startup

    ' The program's strings, from Strings.resx.
    Public gRM As New Resources.ResourceManager("LicenseAgreement.Strings", GetType(Startup).Assembly)

    <STAThread()>
    Sub Main()
        ' cmdAccept_Click opens the key and cannot create it.
        Registry.CurrentUser.CreateSubKey(LicenseAgreementForm.LicenseKey).Close()

        If Not LicenseAccepted() Then Application.Run(New LicenseAgreementForm)
        If Not LicenseAccepted() Then Exit Sub

        Application.Run(New CreateServiceForm)

        For i = 1 To ConversionData.CurrentTable.ActiveViewerFiles
            With ConversionData.CurrentTable.ViewerFile(i)
                Console.WriteLine(i & vbTab & .ViewerFileFriendlyName & vbTab & .ViewerFileName)
            End With
        Next
    End Sub

    Private Function LicenseAccepted() As Boolean
        Using regKey As RegistryKey = Registry.CurrentUser.OpenSubKey(LicenseAgreementForm.LicenseKey)
            ' Main creates the key first, so it is never missing here; an absent value reads as ""
            ' and counts as not accepted.
            Return regKey.GetValue("LicenseAccept", "") = "1"
        End Using
    End Function

End Module
