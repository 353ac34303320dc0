' Stand-in for opening a file with the system's viewer, as Windows' Process.Start(fileName) does
' with the program that is associated with the file. Under Mono that call tries to run the file
' itself, so off Windows the file is handed to xdg-open (Debian's xdg-utils) instead.
Public Class Process

    Public Shared Sub Start(ByVal fileName As String)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            System.Diagnostics.Process.Start(fileName)
        Else
            System.Diagnostics.Process.Start("xdg-open", """" & fileName & """")
        End If
    End Sub
End Class
