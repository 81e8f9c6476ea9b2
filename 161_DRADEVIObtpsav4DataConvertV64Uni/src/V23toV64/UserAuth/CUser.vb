' Converts V23 user-auth user data to V64 through a V30 intermediate. The data covered is user
' info collections, single user info, auth user settings, and type and size counters.
' DataConvertV30's V23toV30 CUser converter runs first, and DataConvertV64's V30toV64 CUser
' converter produces the V64 object that is returned. oAppOption is accepted by the collection,
' user-info and auth-user-setting functions and is handed only to the second stage; the first
' stage never receives it, and the counter conversions take no option. The V30 object is held only
' in a local, so no state is shared between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V23toV64.UserAuth

    ''' <summary>
    ''' CUser has no fields, so each result depends only on the arguments and the two delegated
    ''' stages.
    ''' </summary>
    Public Class CUser

#Region "CUserInfoCollection"
        ''' <summary>
        ''' CUserInfoCollection
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks>適切な変換後データが存在しない場合、Nothingを返します</remarks>
        Public Shared Function CreateCollection _
        ( _
            ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As CAppOption _
        ) As CUserInfoCollection
            ' oAppOption is not given to the V23toV30 step, so any option-dependent mapping can
            ' happen only in the V64 stage.
            Dim destCollection As DataObjectV30.Device.UserAuth.CUserInfoCollection = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            ' The V30 collection, empty or Nothing included, is forwarded as is together with the
            ' caller's option object.
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CUser.CreateCollection( _
            destCollection, oAppOption)
        End Function

        ''' <summary>
        ''' The caller supplies the V64 list by reference and a start index. The Integer result is
        ''' whatever the V64 MoveCollection returns for the converted users.
        ''' </summary>
        Public Shared Function MoveCollection _
        ( _
            ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As CAppOption _
        ) As Integer
            ' The V30 stage builds a whole new intermediate collection through CreateCollection,
            ' not a move, so only the final stage writes into destList.
            Dim tmpCollection As DataObjectV30.Device.UserAuth.CUserInfoCollection = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            ' intStartIndex and oAppOption are forwarded unchanged: a start index of 0 reaches the
            ' V64 stage as 0.
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CUser.MoveCollection(tmpCollection, destList, intStartIndex, oAppOption)
        End Function

#End Region

#Region "CUserInfo"
        ''' <summary>
        ''' CUserInfo
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>nothingの場合、nothingを返す。</remarks>
        Public Shared Function ConvertItem _
        ( _
            ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, _
            ByVal dest As CUserInfo, _
            ByVal oAppOption As CAppOption _
        ) As CUserInfo
            ' Nothing as the target makes the V30 stage create its own intermediate user object;
            ' the caller's dest goes only to the V64 stage.
            Dim tmpData As DataObjectV30.Device.UserAuth.CUserInfo = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            ' dest is ByVal, so a replacement object made by the V64 stage reaches the caller only
            ' through the return value.
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CUser.ConvertItem(tmpData, dest, oAppOption)
        End Function

#End Region

#Region "CAuthUserSetting"
        ''' <summary>
        ''' CAuthUserSetting
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>nothingの場合、nothingを返す。</remarks>
        Public Shared Function ConvertAuthUserSetting _
        ( _
            ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As CAuthUserSetting, _
            ByVal oAppOption As CAppOption _
        ) As CAuthUserSetting
            ' The auth user setting is converted to V30 without oAppOption and without a target
            ' object.
            Dim destData As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            ' dest is ByRef, so if the V64 stage assigns a new object through a ByRef parameter of
            ' its own, the caller's variable receives it.
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CUser.ConvertAuthUserSetting(destData, dest, oAppOption)
        End Function

#End Region

#Region "CTypeCounter"
        ''' <summary>
        ''' CTypeCounter
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>nothingの場合、nothingを返す。</remarks>
        Public Shared Function ConvertTypeCounter _
        ( _
            ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As CTypeCounter _
        ) As CTypeCounter
            ' The counter conversions take no oAppOption at either stage.
            Dim destData As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            ' The caller's dest is used only in this V64 step.
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CUser.ConvertTypeCounter(destData, dest)
        End Function
#End Region

#Region "CSizeCounter"
        ''' <summary>
        ''' CSizeCounter
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>nothingの場合、nothingを返す。</remarks>
        Public Shared Function ConvertSizeCounter _
        ( _
            ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As CSizeCounter _
        ) As CSizeCounter
            ' The intermediate size counter is built by the V30 stage from source alone.
            Dim destData As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            ' The V64 result is returned unaltered, so its null handling is that of the V64 stage.
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CUser.ConvertSizeCounter(destData, dest)
        End Function
#End Region

    End Class
End Namespace
