Namespace Global.DRADEVIO.bt.psa.v3.PsaV1Plus.Common
''' <summary>
''' 列挙定数定義
''' </summary>
Public Class CEnumDefine

    ''' <summary>
    ''' 編集状態 (認証・部門情報)
    ''' </summary>
    Public Enum EDirtyFlag
        Modified
        Appended
        NotRegistered
    End Enum

End Class
End Namespace
