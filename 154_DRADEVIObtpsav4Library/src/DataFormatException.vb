''' <summary>
''' データ形式異常
''' Fileでの復号に失敗した。
''' </summary>
''' <remarks></remarks>
Public Class DataFormatException
    Inherits ApplicationException

    ''' <summary>
    ''' ReadFileController shows this with the password-error message.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

End Class
