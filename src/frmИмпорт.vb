Imports System.IO

''' <summary>
''' Lists the .mdb and .dat files from the Загрузка folder under the startup path, then passes the
''' list box, codeSub and codeLes to Импорт and closes. Every way of closing, whether after import
''' or via Выход, runs m_ПочиститьОбновить("ЧистПустАукц").
''' </summary>
Public Class frmИмпорт

    Private Sub frmИмпорт_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Файлы обмена .mdb и .dat (расширение в любом регистре) из папки Загрузка
        Dim files = Directory.EnumerateFiles(Application.StartupPath & "\Загрузка")
        Dim fileList = (From file In files
                           Where file.ToLower.EndsWith(".mdb") Or file.ToLower.EndsWith(".dat") Select file).ToList

        txtbox_NamePath.Text = "\Загрузка"
        For Each filename As String In fileList
            ' Each item is the bare file name with a leading space, not the full path.
            lstbox_Files.Items.Add(" " & Path.GetFileName(filename))
        Next

        Me.Text = Параметры.appProject & Параметры.Version & " - Импорт"
    End Sub

    Private Sub btn_Импорт_Click(sender As Object, e As EventArgs) Handles btn_Импорт.Click
        Cursor = Cursors.WaitCursor
        Импорт(Me, Параметры.codeSub, Параметры.codeLes, lstbox_Files)
        Cursor = Cursors.Default
        Close()
    End Sub

    Private Sub btn_Выход_Click(sender As Object, e As EventArgs) Handles btn_Выход.Click
        Close()
    End Sub

    Private Sub frmИмпорт_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Also runs when the import button closes the form.
        m_ПочиститьОбновить("ЧистПустАукц")
    End Sub

End Class
