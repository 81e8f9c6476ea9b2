' Converts v4.21 user records, their authentication settings, and their type and size counters
' into v2.0 objects. Each value passes through V421toV30, then V30toV23, then the V23toV20
' converter of the v2 library, and the last result is returned. The two intermediate stages
' receive Nothing as destination and produce their own objects. The caller's dest or destList is
' given only to the final stage. No fields are copied in this class and no state is shared between
' calls.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter


Namespace V421toV20.UserAuth
Public Class CUser


#Region " Convert User Info "

    ''' <summary>
    ''' Convert CUserInfoCollection from v4
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks>Re-create object.</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
        ' A fresh v3.0 collection and a fresh v2.3 collection are produced on every call before
        ' the v2.0 collection is built from the latter.
        Dim data As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection( _
            V421toV30.UserAuth.CUser.CreateCollection(sourceList))
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(data)
    End Function

    ''' <summary>
    ''' Convert item from v4
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' All of sourceList is converted up to v2.3 before anything is placed. destList and
        ' intStartIndex matter only to the V23toV20 MoveCollection, whose Integer result is passed
        ' back as is.
        Dim data As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection( _
            V421toV30.UserAuth.CUser.CreateCollection(sourceList))

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(data, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Because dest is ByVal, a replacement object made by the final step is visible to the caller
    ''' only as the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
        Dim data As v2.DataObjectV23.Device.UserAuth.CUserInfo = V30toV23.UserAuth.CUser.ConvertItem( _
            V421toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(data, dest)
    End Function

    ''' <summary>
    ''' dest is ByRef in this and the two counter converters, so an assignment made by the V23toV20
    ''' step updates the caller's variable as well.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting) As CAuthUserSetting
        Dim data As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
            V421toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(data, dest)
    End Function
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        Dim data As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter( _
            V421toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(data, dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        Dim data As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter( _
            V421toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(data, dest)
    End Function


#End Region

End Class
End Namespace
