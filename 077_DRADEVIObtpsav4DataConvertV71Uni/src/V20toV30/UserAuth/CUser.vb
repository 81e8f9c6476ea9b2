' Converts v2 user data to v30 form: user collections, single user items, and the auth-user
' setting and counter parameters. Every method sends its input through the v2-to-v23 user
' converter, then hands that result to the v23-to-v30 user converter along with any destination or
' index the caller gave. Nothing is cached between calls, and the methods do not depend on each
' other.
Option Strict Off
Option Explicit On

Namespace V20toV30.UserAuth
Public Class CUser

    ''' <summary>
    ''' Builds the v30 user collection from the source list alone, going through an intermediate v23
    ''' collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        ''クラス変換
        Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' The v2 list is first turned into a v23 collection with CreateCollection, not moved. The
    ''' v23-to-v30 MoveCollection then fills destList from intStartIndex, and its Integer result is
    ''' what this method returns.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ''クラス変換
        '' v23 -> v30
        Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' The typed Nothing pins the first step's second argument to the v23 user-info type for
    ''' overload resolution. dest is ByVal, so reassigning it inside the chain cannot change the
    ''' caller's variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
        ''クラス変換
        Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo)), dest)
    End Function

    ''' <summary>
    ''' Same chain for the auth-user setting parameter, with a bare Nothing given to the first step.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        ''クラス変換
        Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Routed through the CUser converters at both steps, separately from the CTrack method with
    ''' the same signature.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ''クラス変換
        Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Mirrors ConvertTypeCounter, using the CUser converters for both steps.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ''クラス変換
        Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
    End Function

End Class
End Namespace
