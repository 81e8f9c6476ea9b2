' Converts v2.0 user information to the v4.0 model by chaining the v2.0-to-v2.3, v2.3-to-v3.0 and
' v3.0-to-v4.0 CUser converters; this covers collections and single entries as well as
' authentication user settings and counters. Each method hands its input to the first stage and
' the output of each stage to the next. Both intermediate stages get Nothing as destination. The
' caller's destination reaches only the last stage, and that stage's return value is returned
' unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Namespace V20toV40.UserAuth
Public Class CUser

#Region "Convert Method"

    ''' <summary>
    ''' The calls are nested: the v2.0 list becomes a v2.3 collection, that becomes a v3.0
    ''' collection, and the v3.0-to-v4.0 converter creates the returned collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
        Dim objV30List As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        Return V30toV40.UserAuth.CUser.CreateCollection(objV30List)
    End Function

    ''' <summary>
    ''' All of sourceList is converted to v3.0 before the v4.0 MoveCollection places it into
    ''' destList from intStartIndex. The Integer it returns is passed back as is, so that converter
    ''' sets its meaning.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim objV30List As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        Return V30toV40.UserAuth.CUser.MoveCollection(objV30List, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Because dest is ByVal, reassigning it in the v4.0 step cannot replace the caller's variable,
    ''' so the returned object is the result to use.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.CUserInfo = V23toV30.UserAuth.CUser.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
        Return V30toV40.UserAuth.CUser.ConvertItem(objV30, dest)
    End Function

    ''' <summary>
    ''' The v2.3 and v3.0 destinations start as Nothing and are local, so no intermediate object
    ''' outlives the call.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting) As CAuthUserSetting
        Dim objV23Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, objV23Dest)
        Dim objV30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objV23, objV30Dest)
        Return V30toV40.UserAuth.CUser.ConvertAuthUserSetting(objV30, dest)
    End Function

    ''' <summary>
    ''' Counters go through the CUser converters at every stage, separate from the CTrack counter
    ''' path in this same layer.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        Dim objV23Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, objV23Dest)
        Dim objV30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V23toV30.UserAuth.CUser.ConvertTypeCounter(objV23, objV30Dest)
        Return V30toV40.UserAuth.CUser.ConvertTypeCounter(objV30, dest)
    End Function

    ''' <summary>
    ''' Runs the same three-stage chain as the type counter, applied to the size counter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        Dim objV23Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, objV23Dest)
        Dim objV30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V23toV30.UserAuth.CUser.ConvertSizeCounter(objV23, objV30Dest)
        Return V30toV40.UserAuth.CUser.ConvertSizeCounter(objV30, dest)
    End Function

#End Region

End Class
End Namespace
