''' <summary>Аукционы и лоты: frmАукционы → frmВводАукцион, frmЛоты → frmВводЛлот, объединение, контроль.</summary>
Public Class АукционыTests
    ''' <summary>
    ''' This timer is started only by ПриОткрытии and stops at the first match. At most one form
    ''' action is pending at a time.
    ''' </summary>
    Private WithEvents tmr As New Timer With {.Interval = 100}
    ''' <summary>
    ''' These hold the single awaited form type and its action. A second ПриОткрытии before the
    ''' first fires replaces them.
    ''' </summary>
    Private ждём As Type, действие As Action(Of Form)

    ''' <summary>Выполнит действие в модальной форме типа T, когда она откроется.</summary>
    Private Sub ПриОткрытии(Of T As Form)(ByVal act As Action(Of T))
        ждём = GetType(T) : действие = Sub(f) act(CType(f, T))
        ' The timer is started before the caller clicks the button that opens the modal form. Its
        ' ticks then run inside that form's modal loop.
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        ' Only the exact type counts, not subclasses. Visible skips a form that has been created
        ' but not yet shown.
        Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType() Is ждём AndAlso x.Visible)
        If f Is Nothing Then Exit Sub
        ' The timer stops before the action runs, so ticks raised while the action works inside
        ' the form cannot run it a second time.
        tmr.Stop()
        действие(f)
    End Sub

    ''' <summary>
    ''' The registration must come before btn.PerformClick, because the click blocks until
    ''' frmВводАукцион closes. The same helper serves both adding and changing an auction.
    ''' </summary>
    Private Sub ВвестиАукцион(ByVal frm As frmАукционы, ByVal num As String, ByVal btn As Button)
        ПриОткрытии(Of frmВводАукцион)(Sub(f)
                                           f.txtbox_Auk.Text = num
                                           f.datepicker_Auk.Value = New Date(2023, 9, 18)
                                           f.btn_Save.PerformClick()
                                           ' When saving is refused (for example, a duplicate),
                                           ' the form stays open. Closing it lets btn.PerformClick
                                           ' return.
                                           If f.Visible Then f.Close()
                                       End Sub)
        btn.PerformClick()
    End Sub

    Private Function ОткрытьЛоты(ByVal les As String) As frmЛоты
        ' The date is passed as text in day.month.year form. The auction rows that ЛотВАукционе
        ' inserts hold the same date as 2023-09-18 00:00:00.
        Dim frm As New frmЛоты With {.aukNum = "7", .aukDate = "18.09.2023 0:00:00", .aukLes = les}
        frm.Show()
        Return frm
    End Function

    ''' <summary>Новый лот №1 площадью 10 га. Строка: "КодВидИсп площадь объём ставка начальная аукцион"
    ''' (цены в режиме ed, "-" пропускает ячейку); ввод по ячейкам, как у пользователя.</summary>
    Private Function ВвестиЛот(ByVal lots As frmЛоты, ByVal ed As String, ParamArray строки() As String) As frmВводЛлот
        ' Single right after the click shows that frmВводЛлот opens without blocking. It must be
        ' the only such form open.
        lots.btn_Добавить.PerformClick()
        Dim f As frmВводЛлот = Application.OpenForms.OfType(Of frmВводЛлот).Single()
        Application.DoEvents() ' грид отрисован: нули показаны пустыми, как у пользователя
        f.txtbox_NumLot.Text = "1"
        f.txtbox_Z.Text = "2"
        f.cmbox_WinnerMode.SelectedValue = "02"
        f.cmbox_Org.Text = "ООО Лес"
        f.txtbox_Sqrl.Text = "10"
        f.cmbox_Ed.SelectedItem = ed
        ' "За лот" selects the _лот price columns; any other unit selects the _ед columns.
        Dim pf As String = IIf(ed = "За лот", "лот", "ед")
        ' Word 0 of a row string is the use code, and word i fills cols(i-1). For example,
        ' "41000000 4 - 200 250 300" gives area 4, leaves the volume alone, and enters 200, 250
        ' and 300 as the three prices.
        Dim cols = {"Площадь_га", "УстЕжОбъём", "Цена_нач_ставка_" & pf, "Цена_начальная_" & pf, "Цена_аукциона_" & pf}
        For Each s In строки
            Dim w = s.Split(" "c)
            For i = 1 To w.Length - 1
                If w(i) = "-" Then Continue For
                ' The grid row is found by its КодВидИсп value. First throws, failing the test,
                ' when the code is not in the grid.
                f.dtGrid.CurrentCell = f.dtGrid.Rows.Cast(Of DataGridViewRow).First(Function(x) x.Cells("КодВидИсп").Value = w(0)).Cells(cols(i - 1))
                f.dtGrid.BeginEdit(True) ' щелчок по ячейке, ввод числа, Enter
                f.dtGrid.EditingControl.Text = w(i)
                f.dtGrid.EndEdit()
                ' Pumping messages lets the form's handlers react to each edit before the next
                ' cell is entered.
                Application.DoEvents()
            Next
        Next
        ' Saving may be refused; the form then stays visible, and callers check f.Visible.
        f.btnSave.PerformClick()
        Return f
    End Function

    ''' <summary>Новый лот (ВвестиЛот) в аукционе 7 лесничества 01; открыт проверяет, пока формы
    ''' открыты, затем формы закрываются.</summary>
    Private Sub ЛотВАукционе(ByVal ed As String, ByVal строки As String(), Optional ByVal открыт As Action(Of frmЛоты, frmВводЛлот) = Nothing)
        ' This gives a fresh database and a single auction 7 that matches the number, date and
        ' лесничество passed by ОткрытьЛоты.
        Init() : Settings("50", "01")
        Sql("INSERT INTO Аукционы VALUES('2023','50','01','2023-09-18 00:00:00','7','');")
        Dim lots As frmЛоты = ОткрытьЛоты("01")
        Try
            Dim f As frmВводЛлот = ВвестиЛот(lots, ed, строки)
            ' The checks run while both forms are still open, so they can read the form controls.
            If открыт IsNot Nothing Then открыт(lots, f)
        Finally
            ' The Finally block closes every open lot form and the list even after a failed
            ' assertion. Leftover forms would otherwise sit in Application.OpenForms for the next
            ' test's searches.
            For Each x In Application.OpenForms.OfType(Of frmВводЛлот).ToList() : x.Close() : Next
            lots.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Аукцион_ВведёнИзСписка_НайденВТаблице()
        Init() : Settings("50", "01")
        Dim frm As New frmАукционы
        frm.Show()
        Try
            ВвестиАукцион(frm, "7", frm.btn_Добавить)
            ' The last column is inserted empty, hence the trailing "|".
            Assert.Equal("2023|50|01|2023-09-18 00:00:00|7|", Sql("SELECT * FROM Аукционы;"))
            Assert.Equal("7", frm.dtGrid.CurrentRow.Cells("Аукцион_Номер").Value)
            ВвестиАукцион(frm, "8", frm.btn_Изменить)
            Assert.Equal("8", Sql("SELECT Аукцион_Номер FROM Аукционы;"))
            Assert.Equal("8", frm.dtGrid.CurrentRow.Cells("Аукцион_Номер").Value)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Аукцион_УжеЕсть_Отказ()
        Init() : Settings("50", "01")
        ' The auction already exists, so adding 7 again must produce the duplicate message and
        ' leave one row.
        Sql("INSERT INTO Аукционы VALUES('2023','50','01','2023-09-18 00:00:00','7','');")
        Dim frm As New frmАукционы
        frm.Show()
        Try
            ВвестиАукцион(frm, "7", frm.btn_Добавить)
            Assert.Contains(Messages, Function(m) m.Contains("Такая запись уже существует!"))
            Assert.Equal("1", Sql("SELECT Count(*) FROM Аукционы;"))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Лот_ДваВидаИспользования_Сохранён_ЧитаетсяПриИзменении()
        ЛотВАукционе("За единицу измерения", {"01000000 6 300 100 120 150", "41000000 4 - 200 250 300"}, Sub(lots, f)
            Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
            Assert.False(f.Visible)
            Assert.True(lots.Visible)
            ' Area 10 comes from txtbox_Sqrl, 02 from the winner-mode combo and 2 from txtbox_Z.
            ' Повторно stays 0.
            Assert.Equal("01|1|ООО Лес|10.0|За единицу измерения|02|2|0", Sql("SELECT КодЛесничества, Лот_Номер, Договор_Организация, Площадь_га, ЕдЦены, КодОсобенностей, КолЗаявителей, Повторно FROM Лоты;"))
            ' The starting rate per lot is volume times rate per unit: 300 × 100 = 30000. For
            ' 41000000 the volume was skipped, and 4 is expected there, giving 4 × 200 = 800.
            Assert.Equal("01000000|6.0|300.0|100.0|30000.0" & vbLf & "41000000|4.0|4.0|200.0|800.0",
                         Sql("SELECT КодВидИсп, Площадь_га, УстЕжОбъём, Цена_нач_ставка_ед, Цена_нач_ставка_лот FROM ВидыИспользования ORDER BY КодВидИсп;"))
            Assert.Equal("1", lots.dtGrid.CurrentRow.Cells("Лот_Номер").Value.ToString)

            ' Reopening the saved lot checks that every stored field is read back into the
            ' controls.
            lots.btn_Изменить.PerformClick()
            f = Application.OpenForms.OfType(Of frmВводЛлот).Single()
            Assert.Equal("1", f.txtbox_NumLot.Text)
            Assert.Equal("10", f.txtbox_Sqrl.Text)
            Assert.Equal("2", f.txtbox_Z.Text)
            Assert.Equal("02", f.cmbox_WinnerMode.SelectedValue)
            Assert.Equal("ООО Лес", f.cmbox_Org.Text)
            Assert.Equal("За единицу измерения", f.cmbox_Ed.SelectedItem)
            ' Only rows with a non-null, non-zero area are kept. The values print as "6" and "4"
            ' without a decimal part.
            Dim areas = f.dtGrid.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not IsDBNull(x.Cells("Площадь_га").Value) AndAlso x.Cells("Площадь_га").Value <> 0) _
                .Select(Function(x) x.Cells("КодВидИсп").Value & "=" & x.Cells("Площадь_га").Value).ToList()
            Assert.Equal({"01000000=6", "41000000=4"}, areas)
        End Sub)
    End Sub

    <Fact>
    Public Sub Лот_ВидыИспользованияБольшеПлощади_Отказ()
        ЛотВАукционе("За единицу измерения", {"01000000 6 300 100 120 150", "41000000 6 - 200 250 300"}, Sub(lots, f) Assert.True(f.Visible))
        Assert.Contains(Messages, Function(m) m.Contains("Общая площадь по лоту меньше, чем сумма площадей видов использования"))
        Assert.Equal("0", Sql("SELECT Count(*) FROM Лоты;"))
    End Sub

    <Fact>
    Public Sub Лот_ОдинВид_СохранёнСПервогоНажатия()
        ЛотВАукционе("За лот", {"01000000 6 60 18000 21000 21000"})
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
        Assert.Equal("01000000|6.0|60.0|18000.0|300.0", Sql("SELECT КодВидИсп, Площадь_га, УстЕжОбъём, Цена_нач_ставка_лот, Цена_нач_ставка_ед FROM ВидыИспользования;"))
    End Sub

    <Fact>
    Public Sub Лот_ЗаЕдиницу_ЦеныЕдИзСтроки()
        ЛотВАукционе("За единицу измерения", {"01000000 6 60 300 350 350"})
        ' Per unit, each price times volume 60 gives the lot prices: 300 → 18000 and 350 → 21000.
        Assert.Equal("300.0|350.0|350.0|18000.0|21000.0|21000.0", Sql("SELECT Цена_нач_ставка_ед, Цена_начальная_ед, Цена_аукциона_ед, Цена_нач_ставка_лот, Цена_начальная_лот, Цена_аукциона_лот FROM Лоты;"))
    End Sub

    <Fact>
    Public Sub Лот_ЗаЛот_НулевойОбъёмИПустаяПлощадь_БезДеленияНаНоль()
        ЛотВАукционе("За лот", {"01000000 6 60 18000 21000 21000", "01000000 - 0"}, Sub(lots, f)
            Assert.True(Messages.All(Function(m) m.Contains("не введён объём")), String.Join(" | ", Messages))
            Assert.Equal("1800", f.txtbox_Price11.Text)
            f.txtbox_Sqrl.Text = ""
            f.ValidateChildren() ' уход из поля площади
            Assert.Equal("0", f.txtbox_Sqrl.Text)
            Assert.Equal({"1800", "2100", "2100"}, {f.txtbox_Price11.Text, f.txtbox_Price12.Text, f.txtbox_Price13.Text})
        End Sub)
    End Sub

    <Fact>
    Public Sub Лот_Группа_ГоловаСуммируетТолькоПодвиды()
        ЛотВАукционе("За лот", {"14000000 3", "14010000 2 100 1000", "14020000 1 50 500"})
        ' The head gets 100 + 50 = 150 and 1000 + 500 = 1500. The lot rate is 1500, not head plus
        ' subtypes (3000).
        Assert.Equal("150.0|1500.0", Sql("SELECT УстЕжОбъём, Цена_нач_ставка_лот FROM ВидыИспользования WHERE КодВидИсп='14000000';"))
        Assert.Equal("1500.0", Sql("SELECT Цена_нач_ставка_лот FROM Лоты;"))
    End Sub

    <Fact>
    Public Sub Объединение_ДваЛесничества_ВЦентральныйАукцион()
        ' Two auctions numbered 7 on 18.09 and one numbered 8 on 20.09, each in a different
        ' лесничество, one lot apiece. One use-type row belongs to lot 2.
        Init() : Settings("50", "00")
        Sql("INSERT INTO Аукционы VALUES('2023','50','01','2023-09-18 00:00:00','7',''), ('2023','50','02','2023-09-18 00:00:00','7',''), ('2023','50','03','2023-09-20 00:00:00','8','');" &
            "INSERT INTO Лоты (Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер, КодЛесничества, Лот_Номер) VALUES " &
            "('2023','50','01','2023-09-18 00:00:00','7','01',1), ('2023','50','02','2023-09-18 00:00:00','7','02',2), ('2023','50','03','2023-09-20 00:00:00','8','03',3);" &
            "INSERT INTO ВидыИспользования (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодЛесничестваАук, Лот_Номер, КодВидИсп) VALUES " &
            "('2023','50','02','2023-09-18 00:00:00','7','02',2,'01000000');")
        Dim frm As New frmАукционы
        frm.Show()
        Try
            Assert.Equal(3, frm.dtGrid.Rows.Count)
            ' Every row is ticked in the check column before merging.
            For Each r As DataGridViewRow In frm.dtGrid.Rows : r.Cells(nameColumnCheck).Value = True : Next
            frm.btn_Объединить.PerformClick()
            Assert.Equal({"Объединение выполнено."}, Messages)
            ' One auction remains under лесничество 00 with number 7, and its lot list reads
            ' "1-3".
            Assert.Equal("00|7|1-3", Sql("SELECT КодЛесничества, Аукцион_Номер, ПереченьЛотов FROM Аукционы;"))
            ' The lots move to the central auction, but each keeps its own КодЛесничества.
            Assert.Equal("00|01|1|7" & vbLf & "00|02|2|7" & vbLf & "00|03|3|7", Sql("SELECT КодЛесничестваАук, КодЛесничества, Лот_Номер, Аукцион_Номер FROM Лоты ORDER BY Лот_Номер;"))
            Assert.Equal("00|2", Sql("SELECT КодЛесничестваАук, Лот_Номер FROM ВидыИспользования;"))
            Assert.Equal("00", frm.dtGrid.Rows.Cast(Of DataGridViewRow).Single().Cells("КодЛесничества").Value)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub КонтрольАукционов_ОшибкиВФайле()
        Init() : Settings("50", "01")
        ' The auction holds a single lot numbered 3, which makes the lot count smaller than the
        ' highest lot number.
        Sql("INSERT INTO Аукционы VALUES('2023','50','01','2023-09-18 00:00:00','7','3');" &
            "INSERT INTO Лоты (Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер, КодЛесничества, Лот_Номер, Площадь_га, КолЗаявителей) VALUES " &
            "('2023','50','01','2023-09-18 00:00:00','7','01',3, 10, 0);")
        Dim frm = Главная()
        Try
            frm.btn_КонтрольАук.PerformClick()
            ' The error file is read as Windows code page 1251.
            Dim txt As String = File.ReadAllText(file_ОшибокКонтроля, System.Text.Encoding.GetEncoding(1251))
            Assert.Contains("Московская область", txt)
            Assert.Contains("Количество лотов в аукционе меньше самого большого номера лота", txt)
        Finally
            ЗакрытьГлавную()
        End Try
    End Sub
End Class
