Imports System.Collections.Specialized

Namespace DataCheck
''' <summary>
''' 部門情報の定義情報クラス
''' </summary>
''' <remarks></remarks>
Public Class CDefineTrack
    ''' <summary>
    ''' 定数
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ROOT_ELEMENT_NAME As String = "Track"

    ''' <summary>
    ''' キーリスト取得
    ''' </summary>
    ''' <returns>キーのリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDefineKeyList() As StringCollection
        ' A new collection is built on every call, so callers may change it freely. Entries keep
        ' the order below, and StringCollection lookups are case-sensitive.
        Dim objKeys As StringCollection = New StringCollection()
        With objKeys
            .Add("TrackID")                 '部門ID
            .Add("TrackName")               '部門名
            .Add("TrackInfo")               '部門備考
            .Add("TrackPassword")           '部門パスワード
            ' Each dotted key is one whole entry; nothing here splits it at the dot.
            .Add("TotalPrint.Limit")        '部門総印刷枚数上限
            .Add("TotalPrint.LimitOn")      '総印刷上限制限有無
            .Add("BwPrint.LimitOn")         '白黒印刷枚数上限制限有無
            .Add("BwPrint.Print")           '白黒印刷枚数
            .Add("BwPrint.Limit")           '白黒印刷枚数上限
            .Add("ColorPrint.LimitOn")      'カラー印刷枚数上限制限有無
            .Add("ColorPrint.Print")        'カラー印刷枚数
            .Add("ColorPrint.Limit")        'カラー印刷枚数上限
            .Add("BwSend.Send")             '白黒送信原稿枚数
            .Add("BwSend.LimitOn")          '白黒送信枚数上限制限有無
            .Add("BwSend.Limit")            '白黒送信枚数上限
            .Add("ColorSend.Send")          'カラー送信原稿枚数
            .Add("ColorSend.LimitOn")       'カラー送信枚数上限制限有無
            .Add("ColorSend.Limit")         'カラー送信枚数上限
            .Add("BoxNumberLimit.LimitOn")  '最大蓄積可能数
            .Add("BoxNumberLimit.Limit")    '蓄積文書数
            .Add("TrackType")               '部門モード
        End With
        Return objKeys
    End Function

End Class
End Namespace
