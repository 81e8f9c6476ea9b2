''' <summary>
''' 認証後のサポートメッセージ一覧取得クラス  
''' </summary>
''' <remarks></remarks>
Public Class CAppResGetSupportParameter

End Class
