' Upgrades version 2 user records to version 3: user info collections, single users,
' authenticated-user settings, and per-user type and size counters. Each method chains the version
' 2.3 library's V20toV23 converter, called with Nothing as destination, into this library's
' V23toV30 converter. That second converter receives the caller's destination or target list.
Namespace V20toV30.UserAuth
    Public Class CUser

        ''' <summary>
        ''' The doubled parentheses around sourceList make Visual Basic pass it as a value
        ''' expression. A ByRef parameter in the version 2.3 converter therefore cannot replace the
        ''' caller's reference.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection((sourceList)))
        End Function

        ''' <summary>
        ''' Converts the entire source list to version 2.3 before moving anything. destList and
        ''' intStartIndex go untouched to the V23toV30 move step, and its Integer result is returned
        ''' as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByVal here, so callers should use the returned object rather than expect their
        ''' own variable to be reassigned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo
            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function


        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)

        End Function

    End Class

End Namespace
