Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Every window reads HKCU\Software\Mu Skiner, so a first start makes the key with the
        ''' values the Options window shows by default. An existing key is left as it is.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            If My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner") Is Nothing Then
                With My.Computer.Registry.CurrentUser.CreateSubKey("Software\Mu Skiner")
                    .SetValue("StartFolder", My.Computer.FileSystem.SpecialDirectories.MyDocuments)
                    .SetValue("ShowOnlyMuFiles", False)
                    .SetValue("MuToImg", "Ask")
                    .SetValue("ImgToMu", "Ask")
                    .SetValue("Language", "English")
                End With
            End If
        End Sub
    End Class
End Namespace
