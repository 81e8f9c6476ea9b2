' Supplies the root element name and the ordered list of field keys for user records.
' GetDefineKeyList builds a fresh StringCollection on each call, so a caller may change the list
' it gets without affecting later calls.
Imports System.Collections.Specialized

Namespace DataCheck
''' <summary>
''' ユーザ情報定義情報クラス
''' </summary>
''' <remarks></remarks>
Public Class CDefineUser
    ''' <summary>
    ''' 定数 
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ROOT_ELEMENT_NAME As String = "AuthUserSetting"

    ''' <summary>
    ''' キーリスト取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDefineKeyList() As StringCollection
        ' A new collection is built on every call; entries keep the order in which they are added
        ' below.
        Dim objKeys As StringCollection = New StringCollection()
        With objKeys
            .Add("AuthNo")                      '認証番号
            .Add("UserType")                    'モード
            .Add("Address")                     'FAX電話番号
            .Add("UserName")                    'ユーザー名
            .Add("Password")                    'パスワード
            .Add("TrackID")                     '部門ID
            .Add("TrackName")                   '部門名
            ' Dotted keys are stored whole, each as one string; nothing here splits them at the
            ' dots.
            .Add("FunctionLimit.EnablePrint")       '機能制限：印刷機能
            .Add("FunctionLimit.EnableScan")        '機能制限：スキャン機能
            .Add("FunctionLimit.EnablePrintSend")   '機能制限：プリント送信
            .Add("FunctionLimit.EnableCopy")        '機能制限：コピー機能
            .Add("FunctionLimit.EnableFaxSend")     '機能制限：Fax送信
            .Add("FunctionLimit.EnableBox")         '機能制限：文書保存
            ' These TotalPrint, BwPrint, ColorPrint, BwSend and ColorSend keys are the same
            ' strings as in the track key list, so the two lists share these entries.
            .Add("TotalPrint.Limit")            '総印刷枚数上限
            .Add("TotalPrint.LimitOn")          '総印刷上限制限有無
            .Add("BwPrint.LimitOn")             '白黒印刷枚数上限制限有無
            .Add("BwPrint.Print")               '白黒印刷枚数
            .Add("BwPrint.Limit")               '白黒印刷枚数上限
            .Add("ColorPrint.LimitOn")          'カラー印刷枚数上限制限有無
            .Add("ColorPrint.Print")            'カラー印刷枚数
            .Add("ColorPrint.Limit")            'カラー印刷枚数上限
            .Add("BwSend.Send")                 '白黒送信原稿枚数
            .Add("BwSend.LimitOn")              '白黒送信枚数上限制限有無
            .Add("BwSend.Limit")                '白黒送信枚数上限
            .Add("ColorSend.Send")              'カラー送信原稿枚数
            .Add("ColorSend.LimitOn")           'カラー送信枚数上限制限有無
            .Add("ColorSend.Limit")             'カラー送信枚数上限
            'Mantis:0009775、0009510 add start
            .Add("ColorSend.CUserBoxLimit.LimitOn")     'ユーザボックス登録数上限制限有無
            ' This key puts CUserBoxLimit under the ColorSend prefix, which makes it three
            ' segments long, unlike the two-segment keys around it.
            .Add("ColorSend.CUserBoxLimit.Limit")       'ユーザボックス登録数上限
            'Mantis:0009775、0009510 add end
            .Add("CardAuthData")                '認証カードデータ
            .Add("BiometricAuthData")           '生体認証データ
            .Add("BoxNumberLimit.LimitOn")      '最大蓄積可能数
            .Add("BoxNumberLimit.Limit")        '蓄積文書数
            .Add("ReferLicence.ReferLevelSetting.EnableReferLevel")         '機能制限：参照範囲管理制限有無
            .Add("ReferLicence.ReferLevelSetting.ReferLevel")               '機能制限：参照範囲
            .Add("ReferLicence.ReferGroupSetting.EnableReferGroup")         '機能制限：参照グループ制限有無
            ' This is the longest key, stored as one string of five dot-separated segments.
            .Add("ReferLicence.ReferGroupSetting.ReferGroupList.ReferLicenceGroup.ReferGroupNo")    '参照するグループ番号
            .Add("ReferLicence.ReferGroupSetting.ReferGroupList.ReferLicenceGroup.Enable")          'グループ参照可否
        End With
        ' The list holds 38 keys.
        Return objKeys
    End Function

End Class
End Namespace
