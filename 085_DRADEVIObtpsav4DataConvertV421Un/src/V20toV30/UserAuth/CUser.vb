' Converts user authentication data from the 2.0 object model to 3.0 by chaining two converters.
' Each method first turns its 2.0 input into a 2.3 object with the V20toV23 converter. It then
' hands that object to the V23toV30 converter and returns that converter's result. The class keeps
' no state, so its methods can be called in any order, and each call builds its own 2.3
' intermediate.
Namespace V20toV30.UserAuth

    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            '2.0->2.3
            Dim V23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            '2.3->3.0
            Return v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(V23)
        End Function

        ''' <summary>
        ''' The whole source list is first converted into a separate 2.3 collection. Only the
        ''' V23toV30 MoveCollection decides how items are placed into destList from intStartIndex,
        ''' and its integer result is returned unchanged. Because destList is ByRef and forwarded,
        ''' any reference the final step assigns reaches the caller.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            '2.0->2.3
            Dim V23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            '2.3->3.0
            Return v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(V23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Nothing is passed as the destination of the first hop, so the caller's dest is used only
        ''' by the 2.3-to-3.0 step. Unlike the other methods here, dest is ByVal, so callers must
        ''' take the converted object from the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo
            '2.0->2.3
            Dim V23 As v2.DataObjectV23.Device.UserAuth.CUserInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            '2.3->3.0
            Return v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(V23, dest)
        End Function

        ''' <summary>
        ''' This method and the two counter converters below follow the same two-hop pattern. Each
        ''' forwards a ByRef dest to the final step only.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            '2.0->2.3
            Dim V23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            '2.3->3.0
            Return v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(V23, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            '2.0->2.3
            Dim V23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            '2.3->3.0
            Return v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(V23, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            '2.0->2.3
            Dim V23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            '2.3->3.0
            Return v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(V23, dest)
        End Function
    End Class
End Namespace
