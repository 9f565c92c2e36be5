' Заменитель открытия документа или папки оболочкой Windows (Process.Start с путём): Mono здесь не открывает
' неисполняемый путь, поэтому путь передаётся программе открытия рабочего стола xdg-open (Debian xdg-utils).
Friend Class Process
    Public Shared Function Start(ByVal path As String) As System.Diagnostics.Process
        Return System.Diagnostics.Process.Start("xdg-open", """" & path.Replace("\", "/") & """")
    End Function
End Class
