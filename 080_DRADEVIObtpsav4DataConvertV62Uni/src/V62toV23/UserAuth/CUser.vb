' Converts V62 user records, user collections, authentication user settings and per-user type and
' size counters to the V23 model in two steps, V62→V30 then V30→V23. The application option object
' goes only to the V62→V30 step of the collection, single-user and authentication-setting methods;
' the counter methods take no option. Each V30 intermediate is requested with Nothing as
' destination, so caller destinations are used only by the V30→V23 step.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataConvertV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace  V62toV23.UserAuth
Public Class CUser

#Region "User"
    ''' <summary>
    ''' The option shapes the V30 collection built first, and the V30→V23 step receives only that
    ''' collection.
    ''' </summary>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As _
                            DataObjectV23.Device.UserAuth.CUserInfoCollection

        Dim userV30Collection As DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(userV30Collection)
    End Function

    ''' <summary>
    ''' sourceList is fully converted to a new V30 collection before any item is moved. destList,
    ''' intStartIndex and the returned count are then handled by the V30→V23 MoveCollection.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As _
                        DataObjectV62.Device.UserAuth.CUserInfoCollection, ByRef destList As _
                        DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, _
                                                 ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        Dim userV30Collection As DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(userV30Collection, _
                                                                            destList, intStartIndex)
    End Function
    ''' <summary>
    ''' dest is ByVal, so a replacement object made by the V30→V23 step reaches the caller only
    ''' through the return value.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CUserInfo, ByVal dest As _
        DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As _
        DataObjectV23.Device.UserAuth.CUserInfo

        Dim userV30Item As DataObjectV30.Device.UserAuth.CUserInfo = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(userV30Item, dest)

    End Function
    ''' <summary>
    ''' Same two steps as ConvertItem, but dest is ByRef. A caller can therefore pass a variable
    ''' holding Nothing and read back any object the last step assigns to it.
    ''' </summary>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As _
        DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As _
        DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        Dim disUserV30Item As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(disUserV30Item, dest)

    End Function

    ''' <summary>
    ''' These counters go through the V30 and V23 CUser converters, not the CTrack ones that the
    ''' CTrack class uses for the same V62 types.
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As _
      DataObjectV62.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As _
      DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim V30Item As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(V30Item, dest)

    End Function

    ''' <summary>
    ''' Size counters follow the same two steps as the type counters above.
    ''' </summary>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As _
      DataObjectV62.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As _
      DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim V30Item As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(V30Item, dest)

    End Function
#End Region
End Class
End Namespace
