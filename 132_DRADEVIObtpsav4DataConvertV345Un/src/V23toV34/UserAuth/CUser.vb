' Converts user records, and their authentication settings and counters, from the V23 data objects
' to the V34 ones by passing each through a V30 form. Each public method calls the same-named
' V23toV30 converter first and the V30toV34 converter second, then returns the second result. No
' state is kept between calls, so the methods are independent of each other. Any rules on empty or
' null input belong to those two converters, since this class adds no checks of its own.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V23toV34.UserAuth
Public Class CUser
    ''' <summary>
    ''' 一覧を作成します
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection) As DataObjectV34.Device.UserAuth.CUserInfoCollection
        Dim objV30 As DataObjectV30.Device.UserAuth.CUserInfoCollection
        Dim objV34 As DataObjectV34.Device.UserAuth.CUserInfoCollection

        ' The V23 list is converted in full to a new V30 collection before anything of the V34
        ' format exists.
        objV30 = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

        ' The V30 intermediate is the only input to this step, so the result depends on the source
        ' only through the first conversion.
        objV34 = DataConvertV345.UnityToUnity.V30toV34.UserAuth.CUser.CreateCollection(objV30)

        Return (objV34)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intCount As Integer

        ' Even when moving, the source is first converted with CreateCollection into a separate
        ' V30 collection rather than moved directly.
        Dim objV30 As DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

        ' The caller's destList, which is ByRef here, and the start index go to the V30toV34
        ' MoveCollection, whose count is passed back unchanged.
        intCount = DataConvertV345.UnityToUnity.V30toV34.UserAuth.CUser.MoveCollection(objV30, destList, intStartIndex)

        Return (intCount)
    End Function

    ''' <summary>
    ''' dest is taken ByVal. A replacement object produced by the chain reaches the caller only as
    ''' the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV34.Device.UserAuth.CUserInfo) As DataObjectV34.Device.UserAuth.CUserInfo

        Dim objV30 As DataObjectV30.Device.UserAuth.CUserInfo
        Dim objV34 As DataObjectV34.Device.UserAuth.CUserInfo

        ' Passing Nothing as the first destination makes the V30 object come purely from source;
        ' the caller's dest is used only in the next step.
        objV30 = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
        objV34 = DataConvertV345.UnityToUnity.V30toV34.UserAuth.CUser.ConvertItem(objV30, dest)
        Return (objV34)
    End Function
    ''' <summary>
    ''' 設定情報のみ変換
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
        ' Only the authentication settings go through the same two steps, with dest reaching only
        ' the V30toV34 call.
        Dim objV30Src As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        Dim objV30Dest As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV345.UnityToUnity.V30toV34.UserAuth.CUser.ConvertAuthUserSetting(objV30Src, dest)
        Return (objV30Dest)
    End Function
    ''' <summary>
    ''' 機能別カウンタ
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
        ' Counters by function: V23 to V30 without a destination, then V30 to V34 with the
        ' caller's dest.
        Dim objV30Src As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        Dim objV30Dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter = DataConvertV345.UnityToUnity.V30toV34.UserAuth.CUser.ConvertTypeCounter(objV30Src, dest)
        Return (objV30Dest)
    End Function
    ''' <summary>
    ''' サイズ別カウンタ
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
        ' Counters by size follow the same order; the first step must run first because the second
        ' accepts only the V30 type.
        Dim objV30Src As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        Dim objV30Dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter = DataConvertV345.UnityToUnity.V30toV34.UserAuth.CUser.ConvertSizeCounter(objV30Src, dest)
        Return (objV30Dest)
    End Function

End Class
End Namespace
