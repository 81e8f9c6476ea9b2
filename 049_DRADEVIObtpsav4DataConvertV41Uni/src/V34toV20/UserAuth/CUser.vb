' Converts user records and their authentication parameters from V34 objects to V20 objects by
' chaining three converters in a fixed order: V34 to V30, V30 to V23, then V23 to V20. Whole user
' collections, single user entries, the auth-user setting and the type and size counters all take
' this route. Only the final hop ever sees a destination supplied by the caller, and the earlier
' hops are given no existing target. The class has no fields, so calls may run in any order.
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DataConvert = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity

Namespace V34toV20.UserAuth
Public Class CUser

    ''' <summary>
    ''' trļplaceCUserInfoCollectionìcreate, delete
    ''' </summary>
    ''' <returns>CUserInfoCollection</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
        'Unity To Interface:V34toV30
        Dim userCollectionTempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing
        ' Step one builds a V30 user collection from sourceList. The V34toV30 CreateCollection
        ' decides what an empty or Nothing source yields.
        userCollectionTempV30 = DataConvert.V34toV30.UserAuth.CUser.CreateCollection(sourceList)
        'Interface To Unity:V30toV23
        Dim userCollectionTempV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
        ' Step two turns that V30 collection into a V23 collection through CreateCollection.
        userCollectionTempV23 = DataConvert.V30toV23.UserAuth.CUser.CreateCollection(userCollectionTempV30)
        'Unity To Unity:V23toV20
        Dim userCollection As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection = Nothing
        ' The V20 collection produced here is handed back directly, and nothing is merged into an
        ' existing collection by this method.
        userCollection = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(userCollectionTempV23)
        Return userCollection
    End Function

    ''' <summary>
    ''' trļplaceCUserInfoCollectionðÎÛoHÖö¦·
    ''' </summary>
    ''' <param name="sourceList">Ú®ÅÍŲéæCUserInfoCollection</param>
    ''' <param name="destList">Ú®æÌCUserInfoCollection</param>
    ''' <param name="intStartIndex">Ú®æÌCUserInfogÝÌuĘ</param>
    ''' <returns>touÕio[ŲÌoČÚs^CfbNX</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' intEndIndex is filled only by the V23toV20 MoveCollection call below.
        Dim intEndIndex As Integer
        'Unity To Interface:V34toV30
        Dim userCollectionTempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing
        ' Even for a move, the first two hops use CreateCollection, so the whole source is
        ' converted into V30 and V23 collections before anything is placed in destList.
        userCollectionTempV30 = DataConvert.V34toV30.UserAuth.CUser.CreateCollection(sourceList)
        'Interface To Unity:V30toV23
        Dim userCollectionTempV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
        userCollectionTempV23 = DataConvert.V30toV23.UserAuth.CUser.CreateCollection(userCollectionTempV30)
        'Unity To Unity:V23toV20
        intEndIndex = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(userCollectionTempV23, destList, intStartIndex)
        ' The index comes from the V23toV20 MoveCollection, which received destList and
        ' intStartIndex, and is passed back unchanged.
        Return intEndIndex
    End Function

    ''' <summary>
    ''' trļplaceCUserInfogÝðÎÛoHÖö¦·
    ''' </summary>
    ''' <param name="source">C^[tF[XÅÍŲéæCUserInfogÝ</param>
    ''' <returns>C^[tF[XÅÍŲéæCUserInfogÝ</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
        'Unity To Interface:V34toV30
        Dim userInfoTempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DataConvert.V34toV30.UserAuth.CUser.ConvertItem(source, Nothing)
        'Interface To Unity:V30toV23
        Dim userInfoTempV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = DataConvert.V30toV23.UserAuth.CUser.ConvertItem(userInfoTempV30, Nothing)
        'Unity To Unity:V23toV20
        dest = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(userInfoTempV23, dest)
        ' Because dest is ByVal in this method, the reassignment above is not visible to the
        ' caller, so use the returned CUserInfo. Both intermediate hops receive Nothing as their
        ' target.
        Return dest
    End Function

    ''' <summary>
    ''' Unity Object to Unity Object
    ''' </summary>
    ''' <param name="source">CAuthUserSetting</param>
    ''' <param name="dest">CAuthUserSetting</param>
    ''' <returns>CAuthUserSetting</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        ' The auth-user setting goes through the CUser converters at each hop, and the V30 target
        ' passed in is Nothing.
        destV30 = DataConvert.V34toV30.UserAuth.CUser.ConvertAuthUserSetting(source, destV30)
        'Interface To Unity:V30toV23
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        ' The V23 step also starts from a Nothing target, so there is no earlier V23 object for it
        ' to reuse.
        destV23 = DataConvert.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(destV30, destV23)
        'Unity To Unity:V23toV20
        Dim destV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(destV23, dest)
        ' dest is ByRef and is forwarded to the last hop, so the caller's variable changes only if
        ' that converter assigns through a ByRef parameter of its own. The return value is the V20
        ' result in every case.
        Return destV20
    End Function

    ''' <summary>
    ''' typeCounter
    ''' </summary>
    ''' <param name="source">ŌŠPXÝóŲtypeCounter</param>
    ''' <param name="dest">ÏŠźtypeCounter</param>
    ''' <returns>ÏŠźtypeCounter</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' This uses the CUser converters at each hop, not the CTrack ones, even though the
        ' parameter types match CTrack.ConvertTypeCounter.
        destV30 = DataConvert.V34toV30.UserAuth.CUser.ConvertTypeCounter(source, destV30)
        'Interface To Unity:V30toV23
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        destV23 = DataConvert.V30toV23.UserAuth.CUser.ConvertTypeCounter(destV30, destV23)
        'Unity To Unity:V23toV20
        Dim destV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(destV23, dest)
        ' Returns the V20 type counter from the CUser V23toV20 step.
        Return destV20
    End Function

    ''' <summary>
    ''' SizeCounter
    ''' </summary>
    ''' <param name="source">ŌŠPXÝóŲSizeCounter</param>
    ''' <param name="dest">ÏŠźSizeCounter</param>
    ''' <returns>ÏŠźSizeCounter</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' Size counters follow the identical pattern: Nothing targets for V30 and V23, and the
        ' caller's dest only at the V20 step.
        destV30 = DataConvert.V34toV30.UserAuth.CUser.ConvertSizeCounter(source, destV30)
        'Interface To Unity:V30toV23
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        destV23 = DataConvert.V30toV23.UserAuth.CUser.ConvertSizeCounter(destV30, destV23)
        'Unity To Unity:V23toV20
        Dim destV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(destV23, dest)
        ' Callers should take this return value as the converted size counter.
        Return destV20
    End Function

End Class
End Namespace
