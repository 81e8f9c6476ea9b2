Namespace Constant
''' <summary>
''' Internal counterpart of Fixed, visible only in this assembly. EChkErrorCode numbers are
''' explicit, with NONE = 0 meaning the check passed, so reordering members keeps their values.
''' EAbbrSendMode has no explicit numbers: its values follow member order from 0, and inserting a
''' member shifts the rest.
''' </summary>
Friend Class FFixed

#Region "定数・Enum定義"

    ''' <summary>
    ''' 略名送信モード種別
    ''' </summary>
    ''' <remarks></remarks>
    Friend Enum EAbbrSendMode

        ''' <summary>
        ''' Email
        ''' </summary>
        ''' <remarks></remarks>
        EMAIL
        ''' <summary>
        ''' Fax
        ''' </summary>
        ''' <remarks></remarks>
        FAX
        ''' <summary>
        ''' iFax
        ''' </summary>
        ''' <remarks></remarks>
        IFAX
    End Enum

    ''' <summary>
    ''' チェックエラーコード種別
    ''' </summary>
    ''' <remarks></remarks>
    Friend Enum EChkErrorCode

        ''' <summary>
        ''' エラーなし
        ''' </summary>
        ''' <remarks></remarks>
        NONE                = 0
        ''' <summary>
        ''' 必須入力チェックエラー
        ''' </summary>
        ''' <remarks></remarks>
        NECESSARY           = 1
        ''' <summary>
        ''' 最大文字数チェックエラー
        ''' </summary>
        ''' <remarks></remarks>
        MAX_LENGTH          = 2
        ''' <summary>
        ''' 英数字半角チェックエラー
        ''' </summary>
        ''' <remarks></remarks>
        ALPHABET_OR_NUM     = 3
        ''' <summary>
        ''' 英数字記号半角チェックエラー
        ''' </summary>
        ''' <remarks></remarks>
        ASCII               = 4
        ''' <summary>
        ''' 先頭判定(¥指定)の入力チェックエラー
        ''' </summary>
        ''' <remarks></remarks>
        YEN_ZERO            = 5
        ''' <summary>
        ''' 禁止文字チェックエラー
        ''' </summary>
        ''' <remarks></remarks>
        PROHIBITION         = 6
        ''' <summary>
        ''' 半角数字チェックエラー
        ''' </summary>
        ''' <remarks></remarks>
        NUMERIC             = 7
        ''' <summary>
        ''' 範囲チェックエラー
        ''' </summary>
        ''' <remarks></remarks>
        RANGE               = 8
        ''' <summary>
        ''' IPアドレス形式チェックエラー
        ''' </summary>
        ''' <remarks></remarks>
        IP_FORMAT           = 9
    End Enum

#End Region

End Class
End Namespace
