' Stand-in for the Windows shell's WScript.Shell, with which the Setup window makes its shortcuts.
' There is no COM here: CreateObject("WScript.Shell") finds this class by its ProgId. A Windows
' .lnk can't be made here, so Save writes the shortcut as plain text naming its target and
' description.
<System.Runtime.InteropServices.ProgId("WScript.Shell")> _
Public Class WScriptShell
    Public Function CreateShortcut(ByVal PathLink As String) As WshShortcut
        Return New WshShortcut With {.FullName = PathLink}
    End Function
End Class

Public Class WshShortcut
    Public Property FullName As String
    Public Property Description As String
    Public Property TargetPath As String

    Public Sub Save()
        Dim Path As String = FullName.Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Path))
        IO.File.WriteAllText(Path, "TargetPath=" & TargetPath & vbCrLf & "Description=" & Description & vbCrLf)
    End Sub
End Class
