' Converts V64 user data to V23: user records, collections, per-user authentication settings, and
' the type and size counters. Every method runs a V64-to-V30 converter, then the matching
' V30-to-V23 converter in the v3 namespace. The application option object is taken by the user,
' collection and authentication-setting conversions and is handed only to their first stage. The
' counter conversions take no option.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4

Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV30.UserAuth


Namespace V64toV23.UserAuth
    Public Class CUser

#Region "CollectionConvert"
        ''' <summary>
        ''' oAppOption goes to the V64-to-V30 stage only. The second stage converts the V30
        ''' collection without it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.CUserInfoCollection

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                   V64toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

        End Function
        ''' <summary>
        ''' The first stage always converts all of sourceList. Copying into destList from
        ''' intStartIndex happens in the second stage, whose integer result is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection( _
                   V64toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), destList, intStartIndex)

        End Function
#End Region

#Region "ItemConvert"
        ''' <summary>
        ''' dest is ByVal, so a replacement made by the second stage is not seen through the
        ''' caller's variable. Read the return value instead.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.CUserInfo

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                   V64toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), dest)

        End Function
#End Region

#Region "AuthUserSetting"
        ''' <summary>
        ''' The first stage gets Nothing as its destination, plus oAppOption. The caller's ByRef
        ''' dest is handed to the V30-to-V23 stage.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                   V64toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), dest)

        End Function
#End Region

#Region "TypeCounter"
        ''' <summary>
        ''' The counter conversions follow the same two steps, without oAppOption.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                   V64toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)

        End Function
#End Region

#Region "SizeCounter"
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
                   V64toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)

        End Function
#End Region
    End Class

End Namespace
