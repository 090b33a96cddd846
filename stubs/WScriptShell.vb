' Stand-in for the Windows shell's scripting object, WScript.Shell, which cannot be had here:
' its desktop folder, and shortcuts saved as plain text files.
Imports System.Runtime.InteropServices

Namespace WScript

    <ProgId("WScript.Shell")> _
    Public Class Shell
        Public Function SpecialFolders(ByVal Name As String) As String
            If Name <> "Desktop" Then Return ""
            Dim Desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            Directory.CreateDirectory(Desktop)
            Return Desktop
        End Function

        Public Function CreateShortcut(ByVal PathName As String) As Shortcut
            Return New Shortcut With {.FullName = PathName}
        End Function
    End Class

    Public Class Shortcut
        Public FullName As String
        Public TargetPath As String
        Public WindowStyle As Integer
        Public IconLocation As String
        Public Description As String
        Public WorkingDirectory As String

        ''' <summary>
        ''' Writes the fields as plain Name=value text lines, unlike the real shortcut object, which
        ''' saves a binary shell link file.
        ''' </summary>
        Public Sub Save()
            File.WriteAllLines(FullName, {"TargetPath=" & TargetPath, "WindowStyle=" & WindowStyle, _
                  "IconLocation=" & IconLocation, "Description=" & Description, _
                  "WorkingDirectory=" & WorkingDirectory})
        End Sub
    End Class

End Namespace
