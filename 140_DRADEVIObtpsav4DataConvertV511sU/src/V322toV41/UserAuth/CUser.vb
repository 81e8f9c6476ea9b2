Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Namespace V322toV41.UserAuth
    ''' <summary>
    ''' User list converter. Each method forwards to the V41 library class of the same name.
    ''' Counters and auth settings take dest by reference; the single user item does not.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Create CUserInfoCollection object from source
        ''' </summary>
        ''' <param name="sourceList">Source list object</param>
        ''' <returns>CUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection) As DataObjectV41.Device.UserAuth.CUserInfoCollection

            ' Returns a newly built V41 collection; MoveCollection fills one the caller already
            ' has.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CUser.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' Move items from CUserInfoCollection object to other object
        ''' </summary>
        ''' <param name="sourceList">Source list object</param>
        ''' <param name="destList">Destination list object</param>
        ''' <param name="intStartIndex">Next index</param>
        ''' <returns>Next index</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' intStartIndex is passed by value, so the caller's copy never changes; only the
            ' returned integer carries the index forward. destList is by reference and may come
            ' back as a different object.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Copy data from CUserInfo object to CUserInfo object
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV41.Device.UserAuth.CUserInfo) As DataObjectV41.Device.UserAuth.CUserInfo

            ' Unlike the other item converters, dest is taken by value here. If the library
            ' replaces it, the caller's variable keeps the old object, so rely on the return
            ' value.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Copy data from CAuthUserSetting object to CAuthUserSetting object
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is by reference, so a replacement by the library reaches the caller.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        ''' <summary>
        ''' Copy data from CTypeCounter object to CTypeCounter object
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

            ' Same by-reference handling of dest as the auth user setting.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' Copy data from CSizeCounter object to CSizeCounter object
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

            ' Same by-reference handling of dest as the type counter.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function
    End Class
End Namespace
