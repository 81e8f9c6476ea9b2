' Converts user data from V62 to V2.0 objects: user-info collections, single users, authentication
' user settings, and type and size counters. Each method chains three converters: V62toV30, then
' V30toV23, then the V23toV20 converter of DataConvertV23. Where a method takes a CAppOption, it
' is passed only to the first hop, and the later hops never receive it. The middle hops get no
' destination, so they create new objects, and only the last hop receives the caller's
' destination. CAppOption comes from the imported AppOption namespace.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V62toV20.UserAuth
Public Class CUser

#Region "Public Methods"

    ''' <summary>
    ''' Create Collection CUserInfoCollection
    ''' </summary>
    ''' <returns>CUserInfoCollection(DataObjectV20 Unity)</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
        ' oAppOption reaches only the V62toV30 step. Its V30 result is then turned into a V23
        ' collection, and the V20 collection is built from that.
        Dim destTemp As DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V62toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(destTemp)
    End Function

    ''' <summary>
    ''' Move Collection CUserInfoCollection
    ''' </summary>
    ''' <returns>Result of moving into CUserInfoCollection(DataObjectV20 Unity)</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                         ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                         ByVal intStartIndex As Integer, _
                                         ByVal oAppOption As CAppOption) As Integer
        ' The move path still builds complete V30 and V23 collections with CreateCollection before
        ' anything is moved.
        Dim destTemp As DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V62toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
        ' Only this hop writes into destList, starting at intStartIndex. The Integer it returns
        ' goes back unchanged.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(destTemp, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Convert CUserInfo from Unity version V62 to 2.0
    ''' </summary>
    ''' <param name="source">CUserInfo (DataObjectV62 Unity)</param>
    ''' <param name="dest">CUserInfo (DataObjectV20 Unity) destination</param>
    ''' <returns>CUserInfo (DataObjectV20) destination copied</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                          ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
        ' dest is ByVal, so a new object produced by the last hop reaches the caller only as the
        ' return value. The first hop receives source, Nothing and oAppOption.
        Dim destTemp As DataObjectV23.Device.UserAuth.CUserInfo = V30toV23.UserAuth.CUser.ConvertItem(V62toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(destTemp, dest)
    End Function


    ''' <summary>
    ''' Convert CAuthUserSetting from Unity version V62 to 2.0
    ''' </summary>
    ''' <param name="source">CAuthUserSetting  (V62 Unity)</param>
    ''' <returns>CAuthUserSetting (V20 Unity)</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                              ByVal oAppOption As CAppOption _
                            ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

        ' oAppOption affects only the V62-to-V30 step. The V30 and V23 settings objects in between
        ' are created fresh because Nothing is passed as their destination.
        Dim destTemp As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V62toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)
        ' Only here is the caller's dest used, and the V20 object from this step is returned.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(destTemp, dest)

    End Function

    ''' <summary>
    ''' Convert CTypeCounter from Unity version V62 to 2.0
    ''' </summary>
    ''' <param name="source">CTypeCounter</param>
    ''' <returns>CTypeCounter (V20 Unity)</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                            ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

        ' Counters take no CAppOption. They use the CUser converters at each hop, which are
        ' separate from the same-named CTrack ones.
        Dim destTemp As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter(V62toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(destTemp, dest)

    End Function

    ''' <summary>
    ''' Convert CSizeCounter from Unity version V62 to 2.0
    ''' </summary>
    ''' <param name="source">CSizeCounter</param>
    ''' <returns>CSizeCounter (V20 Unity)</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                            ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters follow the same route as type counters, through the CUser converters of
        ' all three hops.
        Dim destTemp As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter(V62toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(destTemp, dest)

    End Function

#End Region

End Class
End Namespace
