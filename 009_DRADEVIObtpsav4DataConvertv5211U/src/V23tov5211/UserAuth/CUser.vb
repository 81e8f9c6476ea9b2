' Converts version 2.3 user authentication data (user lists, single users, authentication user
' settings, and type and size counters) into the version 5.2.11 forms by chaining two existing
' converters instead of mapping fields here. Every method first runs the V23toV30 converter to get
' an intermediate version 3.0 object, then hands that object to the V30tov5211 converter. The
' caller's destination and, where the signature takes one, the application option go only to that
' second stage. Where the first stage takes a destination it gets Nothing, so no caller object is
' used for the intermediate. Field mapping changes belong in those two converters.
Namespace V23tov5211.UserAuth
    Public Class CUser
        '  Create User Info List
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CUser.CreateCollection( _
             v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), _
             oAppOption)
        End Function
        ''' <summary>
        ''' The whole sourceList is first turned into a version 3.0 collection. Only the V30tov5211
        ''' MoveCollection then sees destList and intStartIndex, and its Integer result is returned
        ''' as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CUser.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex, oAppOption)
        End Function
        '--------------------------------------------------------
        '   Convert User Info Item
        '--------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV5211.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo
            ' Unlike the other single-object methods here, dest is taken ByVal. If the second
            ' stage creates a new object, the caller's own variable is not rebound, so the
            ' returned object is the one to use.
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CUser.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), _
             dest, _
             oAppOption)
        End Function
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CUser.ConvertAuthUserSetting( _
             v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), _
             dest, _
             oAppOption)
        End Function
        ''' <summary>
        ''' The type and size counter conversions take no application option, so only source and
        ''' destination flow through the two stages.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CUser.ConvertTypeCounter( _
             v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), _
             dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CUser.ConvertSizeCounter( _
             v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), _
             dest)
        End Function
    End Class
End Namespace
