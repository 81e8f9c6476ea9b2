' Converts user data from the V40 UserAuth model to the V31 one. It covers user collections, a
' single user entry, the authentication user setting, and the type and size counter parameters.
' Each Shared method passes its arguments straight to the same-named method of CUser in the
' DataConvertV40 V40toV31.UserAuth namespace and returns that result untouched. The class keeps no
' state, and any call order works. The counter methods have the same signatures as those on the
' track converter but route to the user converter instead.
Option Strict Off
Option Explicit On
Imports Dev = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V31Dev = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports v40CUser = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
Imports v40CAuthUserSetting = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
Imports v31CAuthUserSetting = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting
Imports v40CTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
Imports v31CTypeCounter = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
Imports v40CSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
Imports v31CSizeCounter = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
Imports ConvV40 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.UserAuth

Namespace V40toV31.UserAuth
''' <summary>
''' CUser を変換するクラス
''' </summary>
''' <remarks></remarks>
Public Class CUser
    ''' <summary>
    ''' データコレクションを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元配列</param>
    ''' <returns>変換後データコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As Dev.CUserInfoCollection) _
     As V31Dev.CUserInfoCollection

        ' A null sourceList is passed through unchecked, and the returned V31 collection is the
        ' delegated method's own result.
        Return ConvV40.CUser.CreateCollection(sourceList)

    End Function
    ''' <summary>
    ''' データコレクションを新しいデータコレクションに移動する
    ''' </summary>
    ''' <param name="sourceList">移動元データコレクション</param>
    ''' <param name="destList">移動先データコレクション</param>
    ''' <param name="intStartIndex">移動元データコレクションのインデックス</param>
    ''' <returns>変換した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As Dev.CUserInfoCollection, ByRef destList As V31Dev.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' No bounds check on intStartIndex happens here; destList is the caller's ByRef variable
        ' forwarded directly, and the Integer count comes back unaltered.
        Return ConvV40.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' データを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v40CUser, _
                                       ByVal dest As V31Dev.CUserInfo) As V31Dev.CUserInfo

        ' Because dest is taken ByVal, a replacement object made by the delegated call reaches the
        ' caller only through the return value.
        Return ConvV40.CUser.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' データを変換する(CAuthSetting)
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v40CAuthUserSetting, ByRef dest As v31CAuthUserSetting) _
     As v31CAuthUserSetting

        ' Takes and returns the CAuthUserSetting parameter types; dest is ByRef, so the caller's
        ' own variable is what gets passed on.
        Return ConvV40.CUser.ConvertAuthUserSetting(source, dest)
    End Function
    ''' <summary>
    ''' CTypeCounterを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v40CTypeCounter, _
                                              ByRef dest As v31CTypeCounter) As v31CTypeCounter

        ' Routes to ConvV40.CUser rather than ConvV40.CTrack, even though the parameter types
        ' match those of the track counter converters.
        Return ConvV40.CUser.ConvertTypeCounter(source, dest)
    End Function
    ''' <summary>
    ''' CSizeCounterを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v40CSizeCounter, _
                                              ByRef dest As v31CSizeCounter) As v31CSizeCounter

        ' Like the type counter, the result goes to the user converter, and dest stays the
        ' caller's ByRef variable.
        Return ConvV40.CUser.ConvertSizeCounter(source, dest)
    End Function

End Class
End Namespace
