Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20.UserAuth

    ''' <summary>
    ''' Each member converts v3.0 data in two hops, v3.0 to v2.3 and then v2.3 to v2.0, so the v2.0
    ''' result can only carry what survives the v2.3 model.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' v3.0 Object List create to v2.0 Object List
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection) As DataObject.Device.UserAuth.CUserInfoCollection
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' v3.0 List convert and move destination List to v2.0 
        ''' recovers earlier User settings.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list becomes a new v2.3 collection first, so a failure in that hop
            ' leaves destList untouched. Only the second hop writes from intStartIndex, and its
            ' Integer result is returned unchanged.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' v3.0 Object convert to v2.0 Object
        ''' recovers earlier User settings.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As DataObject.Device.UserAuth.CUserInfo) As DataObject.Device.UserAuth.CUserInfo
            ' The first hop always receives Nothing as destination, so dest is seen only by the
            ' second hop. Because dest is ByVal here, a replacement object reaches the caller only
            ' through the return value.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' v3.0 User AuthUserSetting object convert to v2.0
        ''' recovers earlier User settings.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' v3.0 User TypeCounter object convert to v2.0
        ''' recovers earlier User settings.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' v3.0 User SizeCounter object convert to v2.0
        ''' recovers earlier User settings.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class

End Namespace
