' Converts version 5.0 user-auth user data down to version 2.0 through three chained converters:
' V50toV30, then V30toV23, then the V23toV20 converter in the Down20 library. This covers user
' info collections, single users, auth user settings, and type and size counters. The CAppOption
' argument is handed only to the first hop, so any option-dependent mapping happens in the 5.0 to
' 3.0 step; the later hops never receive it. Down20 and App2 alias the same namespace, used here
' for the data objects and for the application option type respectively.
Option Explicit On
Option Strict On

Imports Up50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports Down20 = DRADEVIO.bt.psa.v2
Imports App2 = DRADEVIO.bt.psa.v2

Namespace V50toV20.UserAuth
  Public Class CUser
#Region "Method"

    Public Shared Function CreateCollection( _
                               ByVal sourceList As Up50.Device.UserAuth.CUserInfoCollection, _
                               ByVal oAppOption As App2.Plugin.InterfaceDefine.AppOption.CAppOption _
                               ) As Down20.DataObject.Device.UserAuth.CUserInfoCollection

      ' Builds a new version 2.0 collection; the intermediate 3.0 and 2.3 collections exist only
      ' for this call.
      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))

    End Function

    Public Shared Function MoveCollection( _
                               ByVal sourceList As Up50.Device.UserAuth.CUserInfoCollection, _
                               ByRef destList As Down20.DataObject.Device.UserAuth.CUserInfoCollection, _
                               ByVal intStartIndex As Integer, _
                               ByVal oAppOption As App2.Plugin.InterfaceDefine.AppOption.CAppOption _
                               ) As Integer

      ' Uses the same first two hops as CreateCollection; the last hop places the converted users
      ' into destList from intStartIndex, and its Integer result is passed back as is.
      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), destList, intStartIndex)

    End Function

    ''' <summary>
    ''' dest is ByVal, so a replacement object made by the final hop reaches the caller only through
    ''' the return value.
    ''' </summary>
    Public Shared Function ConvertItem( _
                            ByVal source As Up50.Device.UserAuth.CUserInfo, _
                            ByVal dest As Down20.DataObject.Device.UserAuth.CUserInfo, _
                            ByVal oAppOption As App2.Plugin.InterfaceDefine.AppOption.CAppOption _
                            ) As Down20.DataObject.Device.UserAuth.CUserInfo

      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V30toV23.UserAuth.CUser.ConvertItem(V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)

    End Function

    ''' <summary>
    ''' dest is forwarded ByRef to the last hop only; the earlier hops start from Nothing.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As Up50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As Down20.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As App2.Plugin.InterfaceDefine.AppOption.CAppOption) As Down20.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing), dest)
    End Function

    ''' <summary>
    ''' The counter converters take no CAppOption, so they follow the plain three-hop chain.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As Up50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Down20.DataObject.Device.UserAuth.Parameter.CTypeCounter) As Down20.DataObject.Device.UserAuth.Parameter.CTypeCounter
      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(V30toV23.UserAuth.CUser.ConvertTypeCounter(V50toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As Up50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Down20.DataObject.Device.UserAuth.Parameter.CSizeCounter) As Down20.DataObject.Device.UserAuth.Parameter.CSizeCounter
      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(V30toV23.UserAuth.CUser.ConvertSizeCounter(V50toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

#End Region

  End Class

End Namespace
