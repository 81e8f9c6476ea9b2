' Downgrades user records, their per-user settings, and type and size counters from V32 to V20 in
' three hops (V32 to V30, V30 to V23, then V23 to V20), each done by an existing converter class
' of the same name. No field is mapped here. Every method passes one hop's return value straight
' into the next, and only the final hop receives the caller's destination.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V32toV20.UserAuth
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection) As DataObject.Device.UserAuth.CUserInfoCollection
        Dim tmp As DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
        tmp = V30toV23.UserAuth.CUser.CreateCollection(V32toV30.UserAuth.CUser.CreateCollection(sourceList))
        Return V23toV20.UserAuth.CUser.CreateCollection(tmp)
    End Function

    ''' <summary>
    ''' The V32 collection is converted whole to a V23 collection before anything is moved; the
    ''' V23-to-V20 MoveCollection then places it into destList from intStartIndex, and its Integer
    ''' result is returned as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim tmp As DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
        tmp = V30toV23.UserAuth.CUser.CreateCollection(V32toV30.UserAuth.CUser.CreateCollection(sourceList))
        Return V23toV20.UserAuth.CUser.MoveCollection(tmp, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Because dest is ByVal, any replacement object created by the final hop stays local; the
    ''' caller must take the returned CUserInfo rather than rely on its own variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CUserInfo, ByVal dest As DataObject.Device.UserAuth.CUserInfo) As DataObject.Device.UserAuth.CUserInfo
        Dim tmp As DataObjectV23.Device.UserAuth.CUserInfo = Nothing
        ' The inner hops get Nothing as their destination, so the intermediate V30 and V23 objects
        ' come only from their return values.
        tmp = V30toV23.UserAuth.CUser.ConvertItem(V32toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
        Return V23toV20.UserAuth.CUser.ConvertItem(tmp, dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting
        Dim tmp1 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim tmpDest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

        ' The temporaries begin as Nothing and are overwritten by each hop's result; the counter
        ' methods below follow the same three-step order.
        tmp1 = V32toV30.UserAuth.CUser.ConvertAuthUserSetting(source, tmp1)
        tmpDest = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(tmp1, tmpDest)
        Return V23toV20.UserAuth.CUser.ConvertAuthUserSetting(tmpDest, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
        Dim tmp1 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim tmpDest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

        tmp1 = V32toV30.UserAuth.CUser.ConvertTypeCounter(source, tmp1)
        tmpDest = V30toV23.UserAuth.CUser.ConvertTypeCounter(tmp1, tmpDest)
        Return V23toV20.UserAuth.CUser.ConvertTypeCounter(tmpDest, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
        Dim tmp1 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim tmpDest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

        tmp1 = V32toV30.UserAuth.CUser.ConvertSizeCounter(source, tmp1)
        tmpDest = V30toV23.UserAuth.CUser.ConvertSizeCounter(tmp1, tmpDest)
        Return V23toV20.UserAuth.CUser.ConvertSizeCounter(tmpDest, dest)
    End Function

#Region "Member Variable"

#End Region

End Class
End Namespace
