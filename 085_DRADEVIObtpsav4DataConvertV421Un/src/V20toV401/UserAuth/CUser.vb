Imports DRADEVIO.bt.psa.v2

Namespace V20toV401.UserAuth

    ''' <summary>
    ''' Forwards user info conversions to the DataConvertV401 class of the same name. The callee
    ''' does all the work.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Create new user info collection
        ''' </summary>
        ''' <param name="sourceList">Version 2.00</param>
        ''' <returns>Version 4.01</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection) As DataObjectV401.Device.UserAuth.CUserInfoCollection
            ' The returned collection comes from the forwarded call; nothing is added or filtered
            ' here.
            CreateCollection = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV401.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' intStartIndex is passed on unchanged. The returned integer is the end index reported
            ' by the forwarded call. destList is ByRef, so the callee may replace it.
            MoveCollection = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert mode auth user
        ''' </summary>
        ''' <param name="source">Version 2.00</param>
        ''' <param name="dest">Version 4.01</param>
        ''' <returns>Version 4.01</returns>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV401.Device.UserAuth.CUserInfo) As DataObjectV401.Device.UserAuth.CUserInfo
            ' dest is ByVal here. A new object made by the callee reaches the caller only through
            ' the return value, not through dest.
            ConvertItem = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Convert mode auth user
        ''' </summary>
        ''' <param name="source">Version 2.00</param>
        ''' <param name="dest">Version 4.01</param>
        ''' <returns>Version 4.01</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting
            ' Unlike ConvertItem, dest is ByRef, so a replacement made by the callee reaches the
            ' caller.
            ConvertAuthUserSetting = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' Convert Type Counter
        ''' </summary>
        ''' <param name="source">Version 2.00</param>
        ''' <param name="dest">Version 4.01</param>
        ''' <returns>Version 4.01</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
            ' dest is ByRef and is handed straight on.
            ConvertTypeCounter = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' Convert Size Counter
        ''' </summary>
        ''' <param name="source">Version 2.00</param>
        ''' <param name="dest">Version 4.01</param>
        ''' <returns>Version 4.01</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
            ' dest is ByRef and is handed straight on.
            ConvertSizeCounter = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class

End Namespace
