' Converts user information from V32 objects into V23 objects by chaining the V32toV30 and
' V30toV23 CUser converters. It handles user info collections and items, authentication user
' settings, and per-type and per-paper-size counters. Each method first produces a V30
' intermediate from the V32 input, then returns what the V30toV23 step makes of that intermediate
' and the caller's destination, if the method has one. The class holds no state; the intermediates
' are locals discarded after each call.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3


Namespace V32toV23.UserAuth
Public Class CUser

    '*************************************************************************************
    ' CUserInfo個別コレクション生成用関数(<- 内部専用)
    '*************************************************************************************

#Region "CUserInfo"
    ''' <summary>
    ''' コレクションの生成
    ''' </summary>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection) As DataObjectV23.Device.UserAuth.CUserInfoCollection

        Dim v30 As DataObjectV30.Device.UserAuth.CUserInfoCollection

        ' The V30 collection built here is a throwaway intermediate; only the V30toV23 result
        ' reaches the caller.
        v30 = V32toV30.UserAuth.CUser.CreateCollection(sourceList)
        CreateCollection = V30toV23.UserAuth.CUser.CreateCollection(v30)

    End Function

    ''' <summary>
    ''' コレクションをコピー
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                                    ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                                    ByVal intStartIndex As Integer) As Integer

        Dim V30 As DataObjectV30.Device.UserAuth.CUserInfoCollection

        ' The source is converted with CreateCollection, not a V32toV30 move, so destList is
        ' untouched until the second step. That step places items starting at intStartIndex and
        ' supplies the Integer that is returned.
        V30 = V32toV30.UserAuth.CUser.CreateCollection(sourceList)
        MoveCollection = V30toV23.UserAuth.CUser.MoveCollection(V30, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' アイテムをコピー
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CUserInfo, _
                                                 ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo) As DataObjectV23.Device.UserAuth.CUserInfo

        Dim v30 As DataObjectV30.Device.UserAuth.CUserInfo

        ' Nothing is passed as the V30 destination, so the intermediate comes only from the first
        ' step's return value. The caller's dest is used only in the second step.
        v30 = V32toV30.UserAuth.CUser.ConvertItem(source, Nothing)
        ConvertItem = V30toV23.UserAuth.CUser.ConvertItem(v30, dest)

    End Function

#End Region

    'User認証設定クラス変換
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        Dim v30d As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

        ' v30d is only the first step's destination argument and starts as Nothing. The second
        ' step reads the returned v30, then fills or replaces the caller's dest as the V30toV23
        ' converter decides.
        v30 = V32toV30.UserAuth.CUser.ConvertAuthUserSetting(source, v30d)
        ConvertAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v30, dest)

    End Function

    'タイプ別カウンタークラス変換
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim v30d As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        ' Per-type counters follow the same two-step path, with the V30 intermediate taken from
        ' the return value.
        v30 = V32toV30.UserAuth.CUser.ConvertTypeCounter(source, v30d)
        ConvertTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter(v30, dest)

    End Function

    '用紙サイズ別カウンタークラス変換
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim v30d As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        ' Per-paper-size counters follow the same two-step path, and the V30toV23 result is
        ' returned.
        v30 = V32toV30.UserAuth.CUser.ConvertSizeCounter(source, v30d)
        ConvertSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter(v30, dest)

    End Function


End Class
End Namespace
