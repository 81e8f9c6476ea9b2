Option Strict On
Option Explicit On
Option Infer Off

Namespace V23toV30.UserAuth
	
    ''' <summary>
    ''' Define a class for user information for converting from v23 to v30
    ''' </summary>
    ''' <remarks>2011/10/10</remarks>
	Public Class CUser
        ''' <summary>
        ''' Convert collection from v23 to v30
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' This class sits under the V23toV30 namespace and returns v3.0 objects, not v5.3.
            ' Every method forwards unchanged to the v3.0 library's user converter.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Move collection from v23 to v30
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The returned count and how intStartIndex is applied are those of the v3.0
            ' MoveCollection.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert item from v23 to v30
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' Here dest is ByVal, unlike the other converters. If the callee assigns a new object
            ' to its parameter, the caller's variable is unaffected, so read the result from the
            ' return value.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Convert auth user setting from v23 to v30
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' The ByRef dest is handed straight on. Whatever the v3.0 converter does with it is
            ' what the caller sees.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' Convert type counter from v23 to v30
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Counters are converted by the v3.0 user converter, not the track one, even though
            ' both accept the same parameter types.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' Convert size counter from v23 to v30
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Same forwarding as ConvertTypeCounter, using the size-counter types.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function
	End Class
End Namespace
