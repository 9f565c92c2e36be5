<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Подготовка тестов: свежая база из схемы в рабочей папке, сброс настроек программы и ответы на окна
''' сообщений и выбора файла (таймер на потоке теста срабатывает внутри модального окна).
''' </summary>
Friend Module TestSupport
    ''' <summary>
    ''' Holds the text of each visible message box that tmr_Tick has met since the last Init. Tests
    ''' compare it with exact lists or search it for a phrase.
    ''' </summary>
    Public Messages As New List(Of String)
    ''' <summary>
    ''' tmr_Tick gives this result to every message box it closes. Set it to Cancel before a click
    ''' to decline a confirmation, then set it back to OK.
    ''' </summary>
    Public Answer As DialogResult = DialogResult.OK
    ''' <summary>
    ''' tmr_Tick types this path into the next open-file dialog. While it is empty, the dialog is
    ''' cancelled instead.
    ''' </summary>
    Public FileToOpen As String = ""
    Public WorkDir As String
    ''' <summary>
    ''' Because the timer ticks on the test thread, tmr_Tick also runs inside the message loop of a
    ''' modal window. A blocking PerformClick therefore still gets its dialogs answered.
    ''' </summary>
    Private WithEvents tmr As Timer
    ''' <summary>
    ''' Four directory levels above the test binaries. The schema file and the src\Шаблоны templates
    ''' are read from there.
    ''' </summary>
    Private ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))

    ''' <summary>Новая база и рабочая папка; настройки программы пусты.</summary>
    Public Sub Init()
        ' Each Init gets its own temporary folder. Files written by one test never meet another
        ' test's files.
        WorkDir = Path.Combine(Path.GetTempPath(), "arm18_" & Guid.NewGuid().ToString("N"))
        ' The empty entry creates WorkDir itself; the other names become its subfolders.
        For Each d As String In {"", "Загрузка", "АрхивыДляПересылки", "Выходные_документы", "Шаблоны"}
            Directory.CreateDirectory(Path.Combine(WorkDir, d))
        Next
        For Each f As String In Directory.GetFiles(Path.Combine(Root, "src", "Шаблоны"))
            File.Copy(f, Path.Combine(WorkDir, "Шаблоны", Path.GetFileName(f)))
        Next
        ' After this, relative paths used by the program resolve inside WorkDir.
        Directory.SetCurrentDirectory(WorkDir)
        strBD = Path.Combine(WorkDir, nameBD)
        ' WorkDir is new, so sqlite3 creates the database file and runs the whole schema script in
        ' it.
        Sql(File.ReadAllText(Path.Combine(Root, "src", "БД_18_ГЛР.sql")))
        file_ОшибокКонтроля = Path.Combine(WorkDir, "Ошибки.txt")
        fileProtocol = Path.Combine(WorkDir, "ПротоколЗагрузки.txt")
        codeSub = "" : codeLes = "" : codeYear = "" : codePeriod = ""
        Messages.Clear() : Answer = DialogResult.OK : FileToOpen = ""
        ' This is a new timer with 50 ms ticks. The WithEvents field rebinds tmr_Tick to it.
        tmr = New Timer With {.Interval = 50}
        tmr.Start()
        Assert.True(m_ВзятьСловари())
    End Sub

    ''' <summary>Главное окно программы (экземпляр по умолчанию), открытое по настройкам из с_Вход.</summary>
    Public Function Главная() As frmГлавная
        ' This is the My.Forms default instance. The same form comes back on every call until
        ' ЗакрытьГлавную clears it.
        Dim frm As frmГлавная = Pr_ZALRODEX_tmp.My.MyProject.Forms.frmГлавная
        frm.Show()
        Return frm
    End Function

    Public Sub ЗакрытьГлавную()
        Pr_ZALRODEX_tmp.My.MyProject.Forms.frmГлавная.Close()
        ' Assigning Nothing to a My.Forms default instance drops it. The next Главная then builds
        ' a new window, so one test's form state does not carry over to the next.
        Pr_ZALRODEX_tmp.My.MyProject.Forms.frmГлавная = Nothing
    End Sub

    ''' <summary>Выполняет SQL в базе теста через sqlite3 и возвращает вывод (столбцы через |).</summary>
    Public Function Sql(ByVal text As String, Optional ByVal db As String = Nothing) As String
        ' The optional db lets a test edit a database other than strBD, such as a copied import
        ' file. The path is quoted so spaces in it survive.
        Dim psi As New ProcessStartInfo("sqlite3", """" & If(db, strBD) & """") With {
            .RedirectStandardInput = True, .RedirectStandardOutput = True, .UseShellExecute = False,
            .StandardOutputEncoding = System.Text.Encoding.UTF8}
        Using p As System.Diagnostics.Process = System.Diagnostics.Process.Start(psi)
            ' A BOM-less UTF-8 writer is used so that no byte-order mark reaches sqlite3 ahead of
            ' the first statement.
            Dim w As New StreamWriter(p.StandardInput.BaseStream, New System.Text.UTF8Encoding(False))
            ' Closing stdin ends sqlite3's input, so it finishes the script and exits.
            w.Write(text) : w.Close()
            Dim res As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            ' Rows come back separated by LF and columns by "|". Trim drops the final newline, so
            ' one value compares as plain text, for example "8".
            Return res.Trim()
        End Using
    End Function

    ''' <summary>Настройки организации и периода, как после подтверждения в главном окне.</summary>
    Public Sub Settings(ByVal sub_ As String, ByVal les As String, Optional ByVal year As String = "2023", Optional ByVal period As String = "4")
        ' с_Вход is emptied first, so it keeps exactly one settings row.
        Sql($"DELETE FROM с_Вход; INSERT INTO с_Вход VALUES('{sub_}','{les}','{year}','{period}');")
        codeSub = sub_ : codeLes = les : codeYear = year : codePeriod = period
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        ' The open forms are copied to a list first, because closing a dialog changes
        ' Application.OpenForms while it is being iterated.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim t As Type = f.GetType()
            If t.Name = "MessageBoxForm" AndAlso f.Visible Then
                ' The message text is read from the private field msgbox_text of the runtime's
                ' message box form. Setting DialogResult then closes the modal box with Answer.
                Messages.Add(t.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                f.DialogResult = Answer
            ElseIf t.Name = "DialogForm" AndAlso f.Visible Then
                ' The private owner field holds the FileDialog. The file name goes into its
                ' private combo box and the open button is clicked, the way a user would.
                Dim fd As Object = t.GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                Dim ft As Type = GetType(FileDialog)
                If FileToOpen = "" Then f.DialogResult = DialogResult.Cancel : Continue For
                CType(ft.GetField("fileNameComboBox", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(fd), ComboBox).Text = FileToOpen
                CType(ft.GetField("openSaveButton", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(fd), Button).PerformClick()
            End If
        Next
    End Sub
End Module
