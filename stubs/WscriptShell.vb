' Stand-in for the Windows Script Host shell object, which needs COM: CreateObject("Wscript.Shell")
' makes this class. A shortcut is saved as a plain text file holding its values, one Name=value a line.
<System.Runtime.InteropServices.ProgId("Wscript.Shell")>
Public Class WscriptShell
    Public Function CreateShortcut(ByVal path As String) As Object
        Return New WscriptShortcut With {.FullName = path}
    End Function
End Class

Public Class WscriptShortcut
    Public Property FullName As String
    Public Property TargetPath As String
    Public Property WorkingDirectory As String
    Public Property WindowStyle As Integer
    Public Property IconLocation As String

    Public Sub Save()
        IO.File.WriteAllLines(FullName, {"TargetPath=" & TargetPath, "WorkingDirectory=" & WorkingDirectory, _
                                         "WindowStyle=" & WindowStyle, "IconLocation=" & IconLocation})
    End Sub
End Class
