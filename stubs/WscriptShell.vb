' Stand-in for the Windows COM object Wscript.Shell, which is not to be had here: CreateObject("Wscript.Shell")
' finds this class by its ProgId. Only what CriarAtalho calls: CreateShortcut(path), then TargetPath and Save(),
' which writes the shortcut as a small text file at that path, naming its target.
<Global.System.Runtime.InteropServices.ProgId("Wscript.Shell")>
Public Class WscriptShell

    Public Function CreateShortcut(ByVal CaminhoAtalho As String) As Atalho
        Return New Atalho With {.CaminhoAtalho = CaminhoAtalho}
    End Function

    Public Class Atalho

        Public CaminhoAtalho As String
        Public TargetPath As String

        Public Sub Save()
            Global.System.IO.File.WriteAllText(CaminhoAtalho, TargetPath)
        End Sub
    End Class
End Class
