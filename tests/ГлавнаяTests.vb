''' <summary>Работы главного окна: площади лесничеств, контроль, пересылка и импорт, папки, словари, очистка.</summary>
Public Class ГлавнаяTests
    ''' <summary>
    ''' Some tests use folders under Application.StartupPath rather than WorkDir. They create or
    ''' reset those folders themselves, since every test shares them.
    ''' </summary>
    Private ReadOnly Startup As String = Application.StartupPath

    ''' <summary>
    ''' Inserts an area row, one object named Участок with zero area, and its area by categories.
    ''' razr must hold exactly three values for the three category columns, and sqrLU goes in
    ''' unquoted as a number.
    ''' </summary>
    Private Sub Объект(ByVal les As String, ByVal sqrLU As String, ParamArray razr() As String)
        Sql($"INSERT INTO Данные_18ГЛР_1_ПлощадьЛесн VALUES('50','{les}',{sqrLU},10);" &
            $"INSERT INTO Данные_18ГЛР_2_ОбъектыЛУ (КодСубъектаРФ,КодЛесничества,ЛеснойУчасток,ГодТаксации,ДатаДокументации,Площадь) VALUES('50','{les}','Участок','2020','2021-03-01 00:00:00',0);" &
            $"INSERT INTO Данные_18ГЛР_3_ПлощадьЛУ (КодСубъектаРФ,КодЛесничества,ЛеснойУчасток,[1_Разряд],[2_Разряд],[3_Разряд]) VALUES('50','{les}','Участок',{String.Join(",", razr)});")
    End Sub

    <Fact>
    Public Sub ПлощадиЛесничества_ВводИзГлавногоОкна()
        Init()
        Settings("50", "00")
        Dim frm = Главная()
        Try
            ' The click hides the main window and opens frmSqr_. After saving, frmSqr_ must be
            ' Nothing and the main window visible again.
            frm.btn_ПлощадьЛесн.PerformClick()
            Assert.False(frm.Visible)
            frmSqr_.cmb_Лесничество.SelectedValue = "02"
            ' The comma decimal "100,5" is expected to be stored as 100.5.
            frmSqr_.txtbox_Sqr_1.Text = "100,5"
            frmSqr_.txtbox_Sqr_2.Text = "20"
            frmSqr_.btn_Save.PerformClick()
            Assert.Equal("50|02|100.5|20.0", Sql("SELECT * FROM Данные_18ГЛР_1_ПлощадьЛесн;"))
            Assert.Null(frmSqr_)
            Assert.True(frm.Visible)
        Finally
            ЗакрытьГлавную()
        End Try
    End Sub

    <Fact>
    Public Sub Контроль_ПлощадьНеСходится_ОшибкаВФайле()
        Init()
        Settings("50", "00")
        Объект("01", "100", "50", "20", "10")
        Объект("02", "30", "10", "10", "10")
        Dim frm = Главная()
        Try
            frm.btn_Контроль.PerformClick()
            Dim txt As String = File.ReadAllText(file_ОшибокКонтроля, System.Text.Encoding.GetEncoding(1251))
            Assert.Contains("Клинское лесничество", txt)
            Assert.DoesNotContain("Дмитровское", txt)
            Assert.Contains("Всего ошибок: 1", txt)
        Finally
            ЗакрытьГлавную()
        End Try
    End Sub

    <Fact>
    Public Sub ПересылкаИИмпорт_ВоВторуюКопию_ОтказыЧужихФайлов()
        ' Import and export work in these StartupPath folders, so they are emptied before the
        ' first copy runs.
        For Each d As String In {"Загрузка", "АрхивыДляПересылки"}
            If Directory.Exists(Path.Combine(Startup, d)) Then Directory.Delete(Path.Combine(Startup, d), True)
            Directory.CreateDirectory(Path.Combine(Startup, d))
        Next
        Init()
        Using imp As New frmИмпорт ' пустая папка Загрузка
            imp.Show()
            imp.btn_Импорт.PerformClick()
        End Using
        Assert.Equal({"В папке Загрузка нет данных для импорта."}, Messages)
        Settings("50", "01")
        Объект("01", "80", "50", "20", "10")
        Dim frm = Главная()
        Try
            frm.btn_ПересФайл.PerformClick()
        Finally
            ЗакрытьГлавную()
        End Try
        ' Exactly one archive is expected. It is read back as a GZip stream and written out as an
        ' SQLite file that Sql can edit.
        Dim zip As String = Directory.GetFiles(Path.Combine(Startup, "АрхивыДляПересылки"), "*.dat.zip").Single()
        Assert.Contains("_Московская область_Клинское_2023", zip)
        Using src As New IO.Compression.GZipStream(File.OpenRead(zip), IO.Compression.CompressionMode.Decompress),
              dst As FileStream = File.Create(Path.Combine(Startup, "Загрузка", "1_свой.dat"))
            src.CopyTo(dst)
        End Using
        ' чужой субъект и чужой код базы
        Dim own As String = Path.Combine(Startup, "Загрузка", "1_свой.dat")
        ' Each copy breaks one thing: a different subject, a different КодБазы, or лесничество 02
        ' with a column dropped so that its insert fails.
        File.Copy(own, Path.Combine(Startup, "Загрузка", "2_чужой.dat"))
        Sql("UPDATE с_Вход SET КодСубъектаРФ='33';", Path.Combine(Startup, "Загрузка", "2_чужой.dat"))
        File.Copy(own, Path.Combine(Startup, "Загрузка", "3_код.mdb"))
        Sql("UPDATE с_Версия SET КодБазы='99';", Path.Combine(Startup, "Загрузка", "3_код.mdb"))
        File.Copy(own, Path.Combine(Startup, "Загрузка", "4_старый.dat")) ' лесничество 02, таблица без столбца: вставка не выполняется
        Sql("UPDATE с_Вход SET КодЛесничества='02'; ALTER TABLE Данные_18ГЛР_3_ПлощадьЛУ DROP COLUMN Актуализация;", Path.Combine(Startup, "Загрузка", "4_старый.dat"))

        ' The second Init stands for a second installation with an empty database.
        Init() ' вторая копия программы: пустая база
        Settings("50", "00")
        Using imp As New frmИмпорт
            imp.Show()
            imp.btn_Импорт.PerformClick()
            ' Items are sorted by the file name after the double space. " 2_чужой.dat" has none,
            ' so IndexOf returns -1 and Substring(1) drops its single leading space.
            Dim items = imp.lstbox_Files.Items.Cast(Of String).OrderBy(Function(s) s.Substring(s.IndexOf("  ") + 2)).ToList()
            Assert.Equal({"(успешно)  1_свой.dat", " 2_чужой.dat", "(ошибка)  3_код.mdb", "(ошибка)  4_старый.dat"}, items)
        End Using
        ' Only the file's own data arrives: the object joined to its 80 ha area.
        Assert.Equal("50|01|Участок|80.0", Sql("SELECT d.КодСубъектаРФ, d.КодЛесничества, d.ЛеснойУчасток, l.ПлощадьЛУ FROM Данные_18ГЛР_2_ОбъектыЛУ d JOIN Данные_18ГЛР_1_ПлощадьЛесн l USING (КодСубъектаРФ, КодЛесничества);"))
        ' 50 comes from the own file alone; the fourth file's rows were not inserted.
        Assert.Equal("50.0", Sql("SELECT [1_Разряд] FROM Данные_18ГЛР_3_ПлощадьЛУ;"))
        Assert.Contains("не является файлом АРМ 18 ГЛР", File.ReadAllText(fileProtocol, System.Text.Encoding.GetEncoding(1251)))
        Assert.Contains("Ошибка:", File.ReadAllText(fileProtocol, System.Text.Encoding.GetEncoding(1251)))
        Assert.Contains("При импорте были ошибки, подробнее в ПротоколЗагрузки.", Messages)
    End Sub

    <Fact>
    Public Sub ПересылкаБезОбъектов_ПояснительнаяЗаписка()
        Directory.CreateDirectory(Path.Combine(Startup, "АрхивыДляПересылки"))
        Init()
        ' The explanatory note is redirected into WorkDir. With no objects entered, sending writes
        ' this note.
        fileEmptyData = Path.Combine(WorkDir, "Пояснительная записка.txt")
        Settings("50", "01")
        Dim frm = Главная()
        Try
            frm.btn_ПересФайл.PerformClick()
        Finally
            ЗакрытьГлавную()
        End Try
        Assert.Equal("Московская область, Клинское лесничество сообщает, что за год 2023 года работы по лесоустройству не проводились.",
                     File.ReadAllText(fileEmptyData, System.Text.Encoding.GetEncoding(1251)).Trim())
    End Sub

    <Fact>
    Public Sub ПапкаОтсутствует_Сообщение()
        If Directory.Exists(Path.Combine(Startup, "Выходные_документы")) Then Directory.Delete(Path.Combine(Startup, "Выходные_документы"), True)
        ' The folder is deleted first, so m_OpenFolder must return a message instead of opening
        ' it.
        Assert.StartsWith("Не существует папки", m_OpenFolder(2))
    End Sub

    <Fact>
    Public Sub Словари_ИзXls_СпискиОбновлены()
        Init()
        Dim xls As String = Path.Combine(WorkDir, "словари.xls")
        Dim wb As New NPOI.HSSF.UserModel.HSSFWorkbook()
        ' Each entry is a sheet name, a header row and one data row. r = 1 and r = 2 become sheet
        ' rows 0 and 1.
        For Each sh In {({"Словарь_СубъектовРФ", "КодСубъектаРФ,НаименованиеСубъектаРФ", "50,Подмосковье"}),
                        ({"Словарь_Лесничеств", "КодСубъектаРФ,КодЛесничества,НаименованиеЛесничества", "50,01,Клинское-2"})}
            Dim ws = wb.CreateSheet(sh(0))
            For r As Integer = 1 To 2
                Dim row = ws.CreateRow(r - 1)
                Dim vals() As String = sh(r).Split(","c)
                For c As Integer = 0 To vals.Length - 1
                    row.CreateCell(c).SetCellValue(vals(c))
                Next
            Next
        Next
        Using fs As FileStream = File.Create(xls)
            wb.Write(fs)
        End Using
        ' The timer types this path into the file dialog that btn_Словари opens.
        FileToOpen = xls
        Settings("50", "00")
        Dim frm = Главная()
        Try
            frm.btn_Словари.PerformClick()
            Assert.Equal({"Работа завершена."}, Messages)
            Assert.Equal("50|Подмосковье", Sql("SELECT * FROM Словарь_СубъектовРФ;"))
            Assert.Equal("50|01|Клинское-2", Sql("SELECT * FROM Словарь_Лесничеств;"))
            Assert.Equal("словари.xls", Sql("SELECT Имя_Файла FROM с_Журнал_Загрузки_Словарей;"))
            ' The subject combo must show the name just loaded from the workbook.
            Assert.Equal("Подмосковье", frm.cmbox_Субъект.Text)
        Finally
            ЗакрытьГлавную()
        End Try
    End Sub

    <Fact>
    Public Sub Очистка_ДанныхПослеОк_ИНастроек()
        Init()
        Settings("50", "00")
        Объект("01", "80", "50", "20", "10")
        Dim frm = Главная()
        Try
            ' With Cancel on the confirmation, nothing is deleted. With OK, all three data tables
            ' are emptied.
            Answer = DialogResult.Cancel
            frm.btn_ОчиститьДанные.PerformClick()
            Assert.Equal("1", Sql("SELECT Count(*) FROM Данные_18ГЛР_2_ОбъектыЛУ;"))
            Answer = DialogResult.OK
            frm.btn_ОчиститьДанные.PerformClick()
            Assert.Equal("0|0|0", Sql("SELECT (SELECT Count(*) FROM Данные_18ГЛР_1_ПлощадьЛесн),(SELECT Count(*) FROM Данные_18ГЛР_2_ОбъектыЛУ),(SELECT Count(*) FROM Данные_18ГЛР_3_ПлощадьЛУ);"))
            ' Clearing the database also empties с_Вход, which re-enables the subject combo.
            frm.btn_ОчисткаБД.PerformClick()
            Assert.Equal("0", Sql("SELECT Count(*) FROM с_Вход;"))
            Assert.True(frm.cmbox_Субъект.Enabled)
        Finally
            ЗакрытьГлавную()
        End Try
    End Sub
End Class
