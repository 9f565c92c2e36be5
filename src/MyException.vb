''' <summary>
''' Ошибка проверки данных, текст которой показывается пользователю.
''' </summary>
Public Class MyException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
