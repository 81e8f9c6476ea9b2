' Forwards v2.3-to-v3.0 conversion of user data to the same-named v3 library class: the user info
' collection, single user info items, the authenticated-user setting, and the per-user type and
' size counters. No state is held, and each method returns what the v3 converter returns.
Namespace V23toV30.UserAuth

Public Class CUser

#Region "Collection"
    ''' <summary>
    ''' Takes no destination. The returned collection is produced wholly by the v3 converter from
    ''' sourceList.
    ''' </summary>
    Public Shared Function CreateCollection( _
        ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                sourceList)
    End Function

    ''' <summary>
    ''' destList is ByRef, so the v3 converter can fill or replace the caller's list. The start
    ''' index and the Integer result are passed straight through.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                ByVal intStartIndex As Integer) As Integer
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

#End Region

#Region "User"

    ''' <summary>
    ''' CUserInfoの設定
    ''' </summary>
    ''' <param name="source">Ver2.3</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo
        ' dest is ByVal here, so a replacement object assigned inside the v3 converter does not
        ' reach the caller's variable. Rely on the returned CUserInfo.
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' CAuthUserSettingの設定
    ''' </summary>
    ''' <param name="source">Ver2.3</param>
    ''' <param name="dest">Ver3.0</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(
                ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, so a replacement made by the v3 converter is seen by the caller.
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

    End Function

    ''' <summary>
    ''' CTypeCounterの設定
    ''' </summary>
    ''' <param name="source">Ver2.3</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter( _
        ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' Same signature as CTrack.ConvertTypeCounter, but this forwards to the v3 CUser class
        ' instead.
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
    End Function

    ''' <summary>
    ''' CSizeCounterの設定
    ''' </summary>
    ''' <param name="source">Ver2.3</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter( _
        ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)

    End Function

#End Region

End Class
End Namespace
