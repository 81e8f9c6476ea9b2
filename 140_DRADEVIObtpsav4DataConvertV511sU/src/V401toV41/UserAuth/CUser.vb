' Exposes the V4.01-to-V4.1 conversion of user information under this namespace. Every method
' forwards its arguments unchanged to the same-named method of the V41 converter's CUser class and
' returns that method's result, keeping no state. The methods cover a whole user collection, a
' single user item, and the auth-user setting, type counter and size counter parameter objects.
' The class mirrors CTrack member for member, with CAuthUserSetting in place of CTrackSetting.
Option Strict On
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DestAuth = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth

Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DestParam = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Imports ConvV41 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V401toV41.UserAuth

Namespace V401toV41.UserAuth
''' <summary>
''' CUser変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CUser

    ''' <summary>
    ''' UserInfoCollection返却関数
    ''' </summary>
    ''' <param name="sourceList">移し変えるユーザー情報のリスト</param>
    ''' <returns>変換後のユーザー情報のリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CUserInfoCollection) As DestAuth.CUserInfoCollection
        ' No destination list is passed in; the collection returned is the one the delegate
        ' creates from sourceList.
        Return ConvV41.CUser.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' ユーザー情報のリストを移し換え先のリストに移し変える関数
    ''' </summary>
    ''' <param name="sourceList">移し変えるユーザー情報のリスト</param>
    ''' <param name="destList">移し換え先ユーザー情報のリスト</param>
    ''' <param name="intStartIndex">移し変える始めの添字</param>
    ''' <returns>移し変える次の数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CUserInfoCollection, ByRef destList As DestAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' destList is ByRef, so the caller must pass a variable for the destination list; the
        ' Integer returned, like the starting index, is handled entirely by the delegate.
        Return ConvV41.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function


    ''' <summary>
    ''' ユーザー情報を変換する関数
    ''' </summary>
    ''' <param name="source">移し変えるユーザー情報</param>
    ''' <param name="dest">移し換え先のユーザー情報</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As SrcAuth.CUserInfo, ByVal dest As DestAuth.CUserInfo) As DestAuth.CUserInfo
        ' dest is ByVal here, unlike the parameter converters below, so the caller's variable is
        ' never repointed by this wrapper; use the returned item.
        Return ConvV41.CUser.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' CAuthUserSettingの中身を変換するメソッドです。
    ''' </summary>
    ''' <param name="source">変換元のCAuthUserSetting</param>
    ''' <param name="dest">設定値を格納するCAuthUserSetting</param>
    ''' <returns>設定結果のCAuthUserSetting</returns>
    ''' <remarks>内部でdestを直接変換しているため注意</remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParam.CAuthUserSetting, ByRef dest As DestParam.CAuthUserSetting) As DestParam.CAuthUserSetting
        ' This is the user-side counterpart of CTrack.ConvertTrackSetting; dest is ByRef and the
        ' delegate's result is returned as is.
        Return ConvV41.CUser.ConvertAuthUserSetting(source, dest)
    End Function

    ''' <summary>
    ''' CTypeCounterの中身を変換するメソッドです。
    ''' </summary>
    ''' <param name="source">変換元のCTypeCounter</param>
    ''' <param name="dest">設定値を格納するCTypeCounter</param>
    ''' <returns>設定結果のCTypeCounter</returns>
    ''' <remarks>内部でdestを直接変換しているため注意</remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DestParam.CTypeCounter) As DestParam.CTypeCounter
        ' Takes the same CTypeCounter types as CTrack.ConvertTypeCounter, but routes them through
        ' CUser's delegate.
        Return ConvV41.CUser.ConvertTypeCounter(source, dest)
    End Function

    ''' <summary>
    ''' CSizeCounterの中身を変換するメソッドです。
    ''' </summary>
    ''' <param name="source">変換元のCSizeCounter</param>
    ''' <param name="dest">設定値を格納するCSizeCounter</param>
    ''' <returns>設定結果のCSizeCounter</returns>
    ''' <remarks>内部でdestを直接変換しているため注意</remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DestParam.CSizeCounter) As DestParam.CSizeCounter
        ' Takes the same CSizeCounter types as CTrack.ConvertSizeCounter, routed through CUser's
        ' delegate; the return value is passed back unchanged.
        Return ConvV41.CUser.ConvertSizeCounter(source, dest)
    End Function

End Class
End Namespace
