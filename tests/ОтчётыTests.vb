Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel

''' <summary>Отчёты Excel (L_Аналитика) кнопками главного окна; готовые книги читаются через NPOI.</summary>
Public Class ОтчётыTests
    ' Московская область: лесничества 01 (1200 га, из них 200 не ЛУ) и 02 (3500 га, 500 не ЛУ); объекты
    ' 01: «Участок А» (600) и «(нет)» (400), 02: «Участок Б» (1500).
    Private Const Данные18 As String =
        "INSERT INTO Данные_18ГЛР_1_ПлощадьЛесн VALUES('50','01',1000,200),('50','02',3000,500);" &
        "INSERT INTO Данные_18ГЛР_2_ОбъектыЛУ VALUES('50','01','Участок А','01',1,'2015','2016-03-05 00:00:00',600)," &
        "('50','01','(нет)','02',0,'2018','2019-04-01 00:00:00',400),('50','02','Участок Б','01',1,'2019','2020-06-10 00:00:00',1500);" &
        "INSERT INTO Данные_18ГЛР_3_ПлощадьЛУ VALUES('50','01','Участок А','01',1,100,200,300,600,0,0,0,0,0)," &
        "('50','01','(нет)','02',0,400,0,0,0,400,0,0,0,0),('50','02','Участок Б','01',1,500,500,500,0,0,1500,0,0,0);"

    ' Объект лесничества 02 с тем же именем, годом и датой, что «Участок А» лесничества 01.
    Private Const Тёзка As String =
        "INSERT INTO Данные_18ГЛР_2_ОбъектыЛУ VALUES('50','02','Участок А','01',1,'2015','2016-03-05 00:00:00',0);" &
        "INSERT INTO Данные_18ГЛР_3_ПлощадьЛУ VALUES('50','02','Участок А','01',1,0,0,0,0,0,0,0,0,0);"

    ''' <summary>Нажимает кнопку отчёта в главном окне (настройки из с_Вход) и закрывает окно.</summary>
    Private Sub Нажать(ByVal кнопка As Func(Of frmГлавная, Button))
        ' Try/Finally closes the main window even if the report click throws.
        Try
            кнопка(Главная()).PerformClick()
        Finally
            ЗакрытьГлавную()
        End Try
    End Sub

    ''' <summary>Лист готовой книги из Выходные_документы\&lt;дата&gt;.</summary>
    Private Function Лист(ByVal имя As String, ByVal sheet As String) As ISheet
        ' The output folder name is built from today's year, month and day, with no zero padding.
        Dim p As String = Path.Combine(WorkDir, "Выходные_документы", Now.Year & "_" & Now.Month & "_" & Now.Day, имя)
        Assert.True(File.Exists(p), "нет файла " & p)
        Using fs As New FileStream(p, FileMode.Open, FileAccess.Read)
            ' XSSFWorkbook reads the whole stream in its constructor, so the returned sheet stays
            ' usable after Using closes the file.
            Return New XSSFWorkbook(fs).GetSheet(sheet)
        End Using
    End Function

    Private Function Ячейка(ByVal sh As ISheet, ByVal addr As String) As Object
        Dim a As New CellReference(addr)
        ' A missing row yields Nothing through ?., so absent cells compare as Nothing.
        Dim c As ICell = sh.GetRow(a.Row)?.GetCell(a.Col)
        If c Is Nothing Then Return Nothing
        ' Numeric cells come back as a boxed Double, which is why expected numbers are written as
        ' 4700.0 and the like. All other cells are read as strings.
        Return If(c.CellType = CellType.Numeric, CObj(c.NumericCellValue), c.StringCellValue)
    End Function

    <Fact>
    Public Sub Субъект_ТысГа_ИтогиПоСубъектуИЛесничествам()
        ' Тёзка adds a forestry-02 object matching «Участок А» in name, year and date, but with
        ' area 0.
        Init() : Settings("50", "00") : Sql(Данные18 & Тёзка)
        Нажать(Function(f) f.btn_Отчёт_суб)
        Dim sh = Лист("18-ГЛР_МО_2023_Московская область.xlsx", "18-ГЛР_субъект")
        Assert.Equal("01.01.2024 года", Ячейка(sh, "H7"))
        Assert.Equal("Московская область", Ячейка(sh, "F9"))
        ' The total area in thousand ha is (1000+200+3000+500)/1000 = 4.7.
        Assert.Equal(4.7, Ячейка(sh, "B18"))
        ' The object areas are (600+400+1500)/1000 = 2.5, and the namesake adds 0.
        Assert.Equal(2.5, Ячейка(sh, "F18"))
        Assert.Equal("Итого по лесничеству:", Ячейка(sh, "C19"))
        ' Forestry 01 alone gives (1000+200)/1000 = 1.2.
        Assert.Equal(1.2, Ячейка(sh, "B19"))
        Assert.Equal("Руководитель", Ячейка(sh, "A26")) ' строк таблицы вставлено по числу объектов
        Assert.StartsWith("Файл сохранён ", Messages.Single())
    End Sub

    <Fact>
    Public Sub Субъект_Га_ИтогСуммаЛесничеств_ОбъектыПоОдномуРазу()
        Init() : Settings("50", "00") : Sql(Данные18 & Тёзка)
        Нажать(Function(f) f.btn_Отчёт_суб1)
        Dim sh = Лист("18-ГЛР_2023_Московская область.xlsx", "18-ГЛР_субъект")
        Assert.Equal("01.01.2024 года", Ячейка(sh, "H7"))
        ' These are the same sums in hectares: 4700 in total and 2500 for objects. P18's 700 is
        ' the non-ЛУ part, 200+500.
        Assert.Equal(4700.0, Ячейка(sh, "B18"))
        Assert.Equal(700.0, Ячейка(sh, "P18"))
        Assert.Equal(2500.0, Ячейка(sh, "F18"))
        ' лесничество 01: итог и 2 объекта, затем итог лесничества 02 и его объекты
        Assert.Equal("Итого по лесничеству:", Ячейка(sh, "C22"))
        Assert.Equal("Участок Б", Ячейка(sh, "E24"))
        Assert.Equal("Руководитель", Ячейка(sh, "A26"))
    End Sub

    <Fact>
    Public Sub Лесничества_ПоКнигеНаКаждое()
        Init() : Settings("50", "00") : Sql(Данные18)
        Нажать(Function(f) f.btn_Отчёт_лесн)
        ' One workbook is written per forestry and named after it. The totals 1200 and 3500 show
        ' that Клинское is 01 and Дмитровское is 02.
        Dim sh = Лист("18-ГЛР_МО_2023_Клинское.xlsx", "18-ГЛР_лесничество")
        Assert.Equal("01.01.2024 года", Ячейка(sh, "G7"))
        Assert.Equal("Клинское", Ячейка(sh, "F11"))
        ' A19 is the full forestry area, 1000+200, and E19 is its ЛУ part.
        Assert.Equal(1200.0, Ячейка(sh, "A19"))
        Assert.Equal(1000.0, Ячейка(sh, "E19"))
        sh = Лист("18-ГЛР_МО_2023_Дмитровское.xlsx", "18-ГЛР_лесничество")
        Assert.Equal(3500.0, Ячейка(sh, "A19"))
    End Sub

    <Fact>
    Public Sub Лесничество_Одно()
        Init() : Settings("50", "01") : Sql(Данные18)
        Нажать(Function(f) f.btn_Отчёт_лесн1)
        Dim sh = Лист("18-ГЛР_лес_2023_Клинское.xlsx", "18-ГЛР_лесничество")
        Assert.Equal("Московская область", Ячейка(sh, "F9"))
        Assert.Equal("Клинское", Ячейка(sh, "F11"))
        Assert.Equal(1000.0, Ячейка(sh, "E19"))
        ' The forestry's objects follow below the totals, starting at row 20.
        Assert.Equal("Участок А", Ячейка(sh, "D20"))
    End Sub

    <Fact>
    Public Sub УчастковыеЛесничества_ОбъектПоСтроке()
        Init() : Settings("50", "01") : Sql(Данные18)
        Нажать(Function(f) f.btn_Отчёт_уч_лесн)
        Dim sh = Лист("18-ГЛР_уч_лес_2023_Клинское.xlsx", "18-ГЛР_уч_лесн")
        Assert.Equal("01.01.2024 года", Ячейка(sh, "H7"))
        ' B18 is 1000+200 for forestry 01. F18 is 1000, which equals both the ЛУ area and the
        ' object sum 600+400.
        Assert.Equal(1200.0, Ячейка(sh, "B18"))
        Assert.Equal(1000.0, Ячейка(sh, "F18"))
        Assert.Equal("Клинское", Ячейка(sh, "E20")) ' «(нет)» заменено наименованием лесничества
    End Sub

    <Fact>
    Public Sub Раздел1_ЛотыИВидыИспользования()
        Init() : Settings("50", "00")
        ' Two lots are inserted, but only lot 1 has a usage-type row. Its usage line sits at row
        ' 16, and lot 2 starts at row 17.
        Sql("INSERT INTO Лоты VALUES('2023','50','01','2023-03-05 00:00:00','1','01',1,'ООО Лес',12.5,'За лот',100,150,200,NULL,NULL,NULL,'04',1,0)," &
            "('2023','50','01','2023-03-05 00:00:00','1','02',2,'ООО Бор',3,'За лот',10,20,30,NULL,NULL,NULL,'01',0,0);" &
            "INSERT INTO ВидыИспользования VALUES('2023','50','01','2023-03-05 00:00:00','1','01',1,'01000000',300,12.5,100,150,200,NULL,NULL,NULL);")
        Нажать(Function(f) f.btn_Отчёт_Раздел_1)
        Dim sh = Лист("13-ОИП_Раздел_1_4_2023_50_00.xlsx", "13-ОИП_раздел 1")
        Assert.Equal("за год 2023 года", Ячейка(sh, "F7"))
        Assert.Equal("Московская область", Ячейка(sh, "A10"))
        Assert.Equal("ООО Лес", Ячейка(sh, "F15"))
        Assert.Equal("Заготовка древесины", Ячейка(sh, "H16"))
        ' 300 is the volume taken from the usage-type row.
        Assert.Equal(300.0, Ячейка(sh, "J16"))
        Assert.Equal("ООО Бор", Ячейка(sh, "F17"))
    End Sub

    <Fact>
    Public Sub Договоры_СводПоВидамПрава()
        Init() : Settings("50", "00")
        Sql("INSERT INTO Договоры VALUES('50','01','Д-1','2023-01-10 00:00:00',50,'1','x'),('50','01','Д-2','2023-02-01 00:00:00',8,'1','x')," &
            "('33','01','Д-1','2023-01-10 00:00:00',70,'1','x'),('50','02','Д-3','2023-03-01 00:00:00',9,'1','x');" &
            "INSERT INTO ОбъемыЗаготовкиДревесины VALUES('50','01','Д-1','2023-01-10 00:00:00','01000',40,1000,800)," &
            "('33','01','Д-1','2023-01-10 00:00:00','01000',70,700,700),('50','02','Д-3','2023-03-01 00:00:00','01000',9,90,90);" &
            "INSERT INTO ОбъемыЗаготовкиНеДревесины VALUES('50','01','Д-2','2023-02-01 00:00:00','02000',8,6,20,15,2);")
        Нажать(Function(f) f.btn_Договоры)
        Dim sh = Лист("Форма 6-ОИП_Свод_Московская область_50.xlsx", "Аренда")
        Assert.Equal("Московская область", Ячейка(sh, "C9"))
        ' Строка returns the first row from 13 to 54 whose column C value equals the code. First
        ' throws when nothing matches, so a missing line fails the test.
        Dim Строка = Function(код As Integer) Enumerable.Range(13, 42).First(Function(r) Val(Ячейка(sh, "C" & r)) = код)
        ' 1000 from Д-1 of forestry 01 plus 90 from Д-3 of forestry 02 gives 1090; subject 33's
        ' 700 is excluded.
        Assert.Equal(1090.0, Ячейка(sh, "G" & Строка(10))) ' заготовка древесины субъекта 50, без субъекта 33
        Assert.Equal(20.0, Ячейка(sh, "G" & Строка(20)))   ' недревесное пользование '02000'
        ' D55 counts subject 50's contracts Д-1, Д-2 and Д-3. E55 adds their areas, 50+8+9 = 67.
        Assert.Equal(3.0, Ячейка(sh, "D55"))
        Assert.Equal(67.0, Ячейка(sh, "E55"))
        Assert.StartsWith("Отчёт по договору сохранён в папку ", Messages.Single())
        Settings("50", "01") ' одно лесничество: только его договоры
        Нажать(Function(f) f.btn_Договоры)
        sh = Лист("Форма 6-ОИП_Свод_Московская область_50_01.xlsx", "Аренда")
        ' With only forestry 01, Д-3 drops out: 1090−90 = 1000 and 67−9 = 58.
        Assert.Equal(1000.0, Ячейка(sh, "G" & Строка(10)))
        Assert.Equal(58.0, Ячейка(sh, "E55"))
    End Sub

    <Fact>
    Public Sub НетШаблона_Сообщение()
        Init() : Settings("50", "00")
        ' Without the subject template, the report stops with a single message.
        File.Delete(Path.Combine(WorkDir, "Шаблоны", "18-ГЛР_шаблон_субъект.xlsx"))
        Нажать(Function(f) f.btn_Отчёт_суб)
        Assert.Equal("В текущей директории не найден файл шаблона 18-ГЛР_шаблон_субъект.xlsx", Messages.Single())
    End Sub

    <Fact>
    Public Sub Договоры_НетДоговоров_НетДанных()
        Init() : Settings("50", "01")
        Нажать(Function(f) f.btn_Договоры)
        ' No contracts were inserted, so the only message is the no-data notice.
        Assert.Equal("Нет данных!!!", Messages.Single())
    End Sub

    <Fact>
    Public Sub ОдноЛесничество_ПриВсех_БезФайлаИОкнаВыполнения()
        Init() : Settings("50", "00") : Sql(Данные18)
        Нажать(Function(f) f.btn_Отчёт_лесн1)
        Нажать(Function(f) f.btn_Отчёт_уч_лесн)
        ' Files under Шаблоны are excluded, so any other .xlsx would mean a report was written.
        Assert.Empty(Directory.GetFiles(WorkDir, "*.xlsx", SearchOption.AllDirectories).Where(Function(x) Not x.Contains("Шаблоны")))
        ' With all forestries selected ("00"), the single-forestry reports also leave no visible
        ' L_Выполнение_ПБ window.
        Assert.False(Application.OpenForms.OfType(Of L_Выполнение_ПБ).Any(Function(f) f.Visible))
    End Sub
End Class
