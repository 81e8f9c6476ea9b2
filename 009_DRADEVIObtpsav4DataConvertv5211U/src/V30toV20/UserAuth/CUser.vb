' Converts version 3.0 user authentication data (user lists and items, authentication user
' settings, and type and size counters) to version 2.0 through the version 2.3 model. Each method
' calls V30toV23 to get a version 2.3 object, passing Nothing as the destination where it takes
' one. It then calls V23toV20 with that object and the caller's destination to produce the
' returned version 2.0 object. Unlike the version 2.3 to 5.2.11 path, no application option
' appears at any stage.
Namespace V30toV20.UserAuth
    Public Class CUser
        '  Create User Info List
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As v2.DataObject.Device.UserAuth.CUserInfoCollection
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList))
        End Function
        ''' <summary>
        ''' sourceList is converted in full to a version 2.3 collection before the V23toV20
        ''' MoveCollection sees destList and intStartIndex. Its Integer result is returned
        ''' unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList), _
             destList, _
             intStartIndex)
        End Function
        '--------------------------------------------------------
        '   Convert User Info Item
        '--------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo) As v2.DataObject.Device.UserAuth.CUserInfo
            ' dest is ByVal. If the second stage creates a new object, the caller's variable stays
            ' as it was and only the return value carries the result.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, Nothing), _
             dest)
        End Function
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), _
             dest)
        End Function
        ''' <summary>
        ''' These counter conversions use the CUser converters at both stages, not the same-named
        ''' CTrack ones.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), _
             dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), _
             dest)
        End Function
    End Class
End Namespace
