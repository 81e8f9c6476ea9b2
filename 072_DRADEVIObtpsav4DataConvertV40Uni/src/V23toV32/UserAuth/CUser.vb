' Converts user-auth user data from V23 objects to V32 objects by chaining two stage converters.
' Every method passes its input to the V23toV30 CUser converter, then feeds that V30 output to the
' V30toV32 CUser converter and returns what it yields. The intermediate V30 value is a local that
' is dropped on return, so calls share no state. The order cannot be swapped, since the V32 stage
' takes only V30 types.
Option Strict On
Option Explicit On 

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V23toV32.UserAuth
Public Class CUser

#Region "App Methods "
    ''' <summary>
    ''' ユーザデータのコレクションを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <returns>詳細テーブルに変換後データ結果返す</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection) As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
        ' The V23 collection is converted to a complete V30 collection first, and that collection
        ' is the only input to the V32 stage whose result is returned.
        Return V4.DataConvertV40.UnityToUnity.V30toV32.UserAuth.CUser.CreateCollection(v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList))

    End Function
    ''' <summary>
    ''' データコピーする
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <param name="destList">変換結果を格納するコレクション</param>
    ''' <param name="intStartIndex">目標位置</param>
    ''' <returns>目標位置</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim retCollectionV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

        ' All source users are converted before the copy, so the V30 collection is fully built
        ' before the second stage touches destList.
        retCollectionV30 = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

        ' The copy into destList starting at intStartIndex is done by the V30toV32 stage, and its
        ' Integer return is passed back as is. destList is ByRef, so a replacement collection
        ' assigned by that stage through a ByRef parameter reaches the caller.
        Return v4.DataConvertV40.UnityToUnity.V30toV32.UserAuth.CUser.MoveCollection(retCollectionV30, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' ひとつのユーザデータ変換
    ''' </summary>
    ''' <param name="source">入力 1つのユーザデータ</param>
    ''' <param name="dest">出力 1つのユーザデータ</param>
    ''' <returns>1つのユーザデータ変換結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As v3.DataObjectV32.Device.UserAuth.CUserInfo) As v3.DataObjectV32.Device.UserAuth.CUserInfo
        Dim sourceItem As CUserInfo = source
        Dim destItem As v3.DataObjectV30.Device.UserAuth.CUserInfo = Nothing

        ' The first stage receives Nothing rather than an existing object, so its return value
        ' alone supplies the V30 item.
        destItem = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(sourceItem, Nothing)

        ' The caller's dest (ByVal here) is given only to the V32 stage.
        Return v4.DataConvertV40.UnityToUnity.V30toV32.UserAuth.CUser.ConvertItem(destItem, dest)
    End Function

    ''' <summary>
    ''' AuthUserSettingを変換する
    ''' </summary>
    ''' <param name="source">入力 AuthUserSetting</param>
    ''' <param name="dest">出力 AuthUserSetting</param>
    ''' <returns>AuthUserSetting結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
        Dim sourceTrackSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
        Dim destTrackSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

        ' destTrackSetting holds Nothing at this point, so the V30 auth-user setting comes
        ' entirely from the first stage's return value.
        destTrackSetting = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(sourceTrackSetting, destTrackSetting)

        ' The ByRef dest goes to the V32 stage, and that stage's result is the method's result.
        Return v4.DataConvertV40.UnityToUnity.V30toV32.UserAuth.CUser.ConvertAuthUserSetting(destTrackSetting, dest)

    End Function
    ''' <summary>
    ''' TypeCounterを変換する
    ''' </summary>
    ''' <param name="source">入力 TypeCounter</param>
    ''' <param name="dest">出力 TypeCounter</param>
    ''' <returns>TypeCounter結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        Dim sourceTrackSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
        Dim destTrackSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

        ' Type counters follow the same V23 to V30 to V32 chain, through CUser's stage converters
        ' rather than CTrack's.
        destTrackSetting = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(sourceTrackSetting, destTrackSetting)

        Return v4.DataConvertV40.UnityToUnity.V30toV32.UserAuth.CUser.ConvertTypeCounter(destTrackSetting, dest)

    End Function
    ''' <summary>
    ''' SizeCounterを変換する
    ''' </summary>
    ''' <param name="source">入力 SizeCounters</param>
    ''' <param name="dest">出力 SizeCounters</param>
    ''' <returns>SizeCounters結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        Dim sourceTrackSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
        Dim destTrackSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

        ' Size counters use the same chain: the V30 value built here is the only input to the V32
        ' stage below.
        destTrackSetting = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(sourceTrackSetting, destTrackSetting)

        Return v4.DataConvertV40.UnityToUnity.V30toV32.UserAuth.CUser.ConvertSizeCounter(destTrackSetting, dest)

    End Function
#End Region

End Class
End Namespace
