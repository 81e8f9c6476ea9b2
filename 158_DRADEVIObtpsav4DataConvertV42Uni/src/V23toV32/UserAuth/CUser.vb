' Converts user-authentication data from the V23 object model to V32 by chaining two converters:
' each method turns its V23 input into a V30 object with the V23toV30 CUser converter, hands that
' object to the matching V30toV32 method, and returns that method's result unchanged. The V30
' object exists only within one call, and the class holds no state between calls. The first stage
' is given Nothing wherever it takes a destination, so only the second stage ever sees the
' caller's destination object or start index. Any V23 detail with no place in the V30 types
' therefore cannot reach the V32 result from source.
Namespace V23toV32.UserAuth
Public Class CUser
    ''' <summary>
    ''' Returns whatever collection the V30toV32 CreateCollection produces from the intermediate V30
    ''' list; no existing V32 list is involved, so the caller gets a list it did not supply.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
        Dim destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection

        Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        tempList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

        destList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CUser.CreateCollection(tempList)

        Return destList
    End Function

    ''' <summary>
    ''' Converts the entire source to a V30 collection before anything reaches destList. It then
    ''' passes destList and intStartIndex unchanged to the V30toV32 MoveCollection and returns that
    ''' call's count as is. Because destList is ByRef here, a list the second stage assigns back
    ''' through its own parameter replaces the caller's variable.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intCreateCount As Integer

        Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        tempList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

        intCreateCount = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CUser.MoveCollection(tempList, destList, intStartIndex)

        Return intCreateCount
    End Function

    ''' <summary>
    ''' dest is taken ByVal here, so if the second stage hands back a different object, the caller
    ''' gets it only through the return value and not through its own variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
        Dim destItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CUser.ConvertItem(tempItem, dest)

        Return destItem
    End Function

    ''' <summary>
    ''' Uses the same two steps as ConvertItem but takes dest ByRef and passes it straight on, so
    ''' the caller's variable reflects any replacement the V30toV32 step makes through its own
    ''' parameter; ConvertTypeCounter and ConvertSizeCounter below work the same way.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
        Dim destItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        ' Nothing is passed as the V30 destination, so the intermediate setting is built from
        ' source alone; the caller's existing V32 values can influence only the second step.
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CUser.ConvertAuthUserSetting(tempItem, dest)

        Return destItem
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        Dim destItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CUser.ConvertTypeCounter(tempItem, dest)

        Return destItem
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        Dim destItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CUser.ConvertSizeCounter(tempItem, dest)

        Return destItem
    End Function

End Class
End Namespace
