' Converts V23 user data to V34 by running each value through the V23-to-V30 converter and then
' through the V30-to-V34 converter. The second stage's result is what the caller gets back.
' Collections, single user entries, the authenticated-user setting and the type and size counters
' all follow this path. The class holds no state, so its methods are independent of call order.
Namespace V23toV34.UserAuth

Public Class CUser

#Region " CreateCollection "
    ''' <summary>
    ''' The V30 collection is complete before conversion to V34 begins, so the whole list passes
    ''' through both stages.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection
        Dim objV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CUser.CreateCollection(objV30List)
    End Function
#End Region

#Region " MoveCollection "
    ''' <summary>
    ''' The source is converted whole to V30 with CreateCollection. Only the second stage applies
    ''' intStartIndex, and it may replace destList because destList is ByRef. The Integer it returns
    ''' is passed straight back.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim objV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CUser.MoveCollection(objV30List, destList, intStartIndex)
    End Function
#End Region

#Region " ConvertItem "
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo
        ' The first stage receives Nothing as its destination, so the V30 user entry is taken from
        ' its return value.
        Dim objV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
        ' Here dest is ByVal, so the caller's variable cannot be replaced. Any new V34 object from
        ' the second stage reaches the caller only as the return value.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CUser.ConvertItem(objV30Data, dest)
    End Function
#End Region

#Region " ConvertAuthUserSetting "
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
        ' The V30 destination starts as Nothing. The converted setting travels on through the
        ' first stage's return value, not through this variable.
        Dim objV30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim objV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, objV30Dest)
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CUser.ConvertAuthUserSetting(objV30Data, dest)
    End Function
#End Region

#Region " ConvertTypeCounter "
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
        ' Type counters for users are converted with the user-side V23-to-V30 and V30-to-V34
        ' methods, not the tracking ones, and the V34 result lands in the caller's ByRef dest.
        Dim objV30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim objV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, objV30Dest)
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CUser.ConvertTypeCounter(objV30Data, dest)
    End Function
#End Region

#Region " ConvertSizeCounter "
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters take the same order. A Nothing returned by the first stage is passed to
        ' the second stage unchecked.
        Dim objV30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim objV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, objV30Dest)
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CUser.ConvertSizeCounter(objV30Data, dest)
    End Function
#End Region

End Class


End Namespace
