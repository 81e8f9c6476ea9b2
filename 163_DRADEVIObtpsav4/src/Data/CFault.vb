Imports System.Xml.Serialization

Namespace Data
''' <summary>
''' Faultフォルト情報を定義する.
''' </summary>
<System.Xml.Serialization.XmlRoot("Fault")> _
Public Class CFault


    ''' <summary>
    ''' フォルトコード
    ''' </summary>
    Public faultcode As String
    ''' <summary>
    ''' フォルトメッセージ
    ''' </summary>
    Public faultstring As String
    ''' <summary>
    ''' フォルト詳細
    ''' </summary>
    Public detail As New CDetail

End Class
''' <summary>
''' 結果コード用クラス
''' </summary>
Public Class CResult

    ''' <summary>
    ''' 処理結果メッセージ
    ''' </summary>
    Public ResultInfo As String
    ''' <summary>
    ''' 障害個所
    ''' </summary>
    Public FaultRequest As String
    ''' <summary>
    ''' エラー詳細
    ''' </summary>
    Public ErrorDetails As String
    ''' <summary>
    ''' エラー調査資料
    ''' </summary>
    Public ErrorDescription As String

End Class

End Namespace
