Module Параметры
    '  ПРЕДНАЗНАЧЕНИЕ - Инициализация перменных
    ' ********************************************************************************

    Public MO As String = "МО"  '19/04/23: Разделение на версии для МО и для лесопользователей ("ЛП")
    Public appProject As String = "АРМ 18-ГЛР_" & MO & " v."
    Public Version As String = "1.2.1"
    Public VersionBD As String = "1.0"

    ' Код базы: "72" - версия МО, "73" - версия ЛП (MO объявлена выше - поля инициализируются по порядку)
    Public appCodeBD As String = IIf(MO = "МО", "72", "73")


    Public ratio1 As Decimal = 0 '13/02/23: +S_Сравнение_Площадь, S_Итог_Площадь
    Public ratio2 As Decimal = 0 '13/02/23: +S_Сравнение_Объем, S_Итог_Объем

    ' Имя файла БД и полный путь к нему (рядом с программой)
    Public nameBD As String = String.Format("БД_18_ГЛР_" & MO & "_{0}.mdb", VersionBD)
    Public strBD As String = Application.StartupPath & "\" & nameBD
    ' {0} - путь к файлу БД, подставляется через String.Format
    Public strConnBD As String = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                 "Data Source='{0}';" & _
                                 "Jet OLEDB:Database Password=<DB_PASSWORD>;Persist Security Info=False;"

    Public cn As New OleDb.OleDbConnection
    Public ds As New DataSet
    Public codeSub As String = ""     ' выбранный субъект
    Public codeLes As String = ""     ' выбранное лесничество
    Public codeYear As String = ""    ' выбранный год 
    Public codePeriod As String = ""  ' выбранный период 
    Public numPeriod As String = ""   ' для вкладки [Получение данных]
    Public nameSub As String = ""     ' наименование СУБЪЕКТА
    Public nameLes As String = ""     ' наименование ЛЕСНИЧЕСТВА
    Public codeOsb As String = ""     ' обособленная организация

    Public listTables() As String = {"с_Вход"}

    Public file_ОшибокКонтроля As String = Application.StartupPath & "\Ошибки.txt"
    Public fileProtocol As String = Application.StartupPath & "\ПротоколЗагрузки.txt"
    Public fileEmptyData As String = Application.StartupPath & "\АрхивыДляПересылки\Пояснительная записка.txt"
    Public txtMsgEmptyData As String = "{0} сообщает, что {1} работы по лесоустройству не проводились."

    Public nameColumnCheck As String = "Объединить"

    Public cnn As New OleDb.OleDbConnection
    Public myWB = New Object
    Public myWS = New Object

    Public strНадписьОбОрганизации As String = "© ФГБУ «Brinevik», 2023 (версия " & Version & ") " & vbCrLf &
        "Информационная поддержка (000) 555 01 23 доб. (00) 000"

    Public tmp_Год As String = "2023"

    Public frmSqr_ As frmSqrLesn  ' открытая форма площадей лесничества

End Module
