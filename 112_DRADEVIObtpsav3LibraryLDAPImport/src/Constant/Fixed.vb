Namespace Constant
''' <summary>
''' Public enums shared with callers through CRequest and CResult. EStatus.NONE is the in-progress
''' value the controller loops on. ELimit decides whether the limit page comes first and whether
''' LimitListSelect is filled. ERegistryHKEYPlace is mapped member by member onto the LDAPSearchLib
''' enum, so a new member needs a matching case there. SELECT_ROW takes 1 implicitly.
''' </summary>
Public Class Fixed

#Region "定数・Enum定義"

    ''' <summary>
    ''' レジストリのハイブキー
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ERegistryHKEYPlace

        ''' <summary>
        ''' カレントユーザーのアプリケーション設定情報
        ''' </summary>
        ''' <remarks></remarks>
        CURRENT_USER = 0

        ''' <summary>
        ''' 全てのユーザに共通のアプリケーション設定情報
        ''' </summary>
        ''' <remarks></remarks>
        LOCAL_MACHINE = 1
    End Enum

    ''' <summary>
    ''' インポート項目
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum EImportItem

        ''' <summary>
        ''' 略名
        ''' </summary>
        ''' <remarks></remarks>
        ABBR = 0

        ''' <summary>
        ''' トラック
        ''' </summary>
        ''' <remarks></remarks>
        TRACK = 1

        ''' <summary>
        ''' ユーザー
        ''' </summary>
        ''' <remarks></remarks>
        USER = 2
    End Enum

    ''' <summary>
    ''' 結果ステータス
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum EStatus

        ''' <summary>
        ''' なし
        ''' </summary>
        ''' <remarks></remarks>
        NONE = 0

        ''' <summary>
        ''' OK
        ''' </summary>
        ''' <remarks></remarks>
        OK = 1

        ''' <summary>
        ''' キャンセル
        ''' </summary>
        ''' <remarks></remarks>
        CANCEL = 2
    End Enum

    ''' <summary>
    ''' インポート制限タイプ
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ELimit

        ''' <summary>
        ''' 一覧選択
        ''' </summary>
        ''' <remarks></remarks>
        LIST_SELECT = 0

        ''' <summary>
        ''' 件数制限有り
        ''' </summary>
        ''' <remarks></remarks>
        LIMIT_YES = 1

        ''' <summary>
        ''' 件数制限無し
        ''' </summary>
        ''' <remarks></remarks>
        LIMIT_NO = 2
    End Enum

    ''' <summary>
    ''' リミットリスト選択種別
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ELimitListSelect

        ''' <summary>
        ''' 開始行
        ''' </summary>
        ''' <remarks></remarks>
        START_ROW = 0

        ''' <summary>
        ''' 選択行
        ''' </summary>
        ''' <remarks></remarks>
        SELECT_ROW
    End Enum

#End Region

End Class
End Namespace
