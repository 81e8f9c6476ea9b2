Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine

Namespace V23toV40.UserAuth
    ''' <summary>
    ''' V23-to-V40 user conversions, each forwarded to the V40 CUser converter. Handling of empty or
    ''' Nothing input is decided there.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' UserInfoCollectionを新規作成
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <returns>CUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection

            ' Builds the V40 user collection from the V23 one. This wrapper adds no copying of its
            ' own.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' CheckListに該当するItemのみコピー
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <param name="destList">コピー先</param>
        ''' <returns>0=正常終了／-1=エラー</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' intStartIndex is passed through untouched. The integer result is returned without
            ' being checked or translated.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' V20 User To v30 User
        ''' </summary>
        ''' <param name="source">V20 User</param>
        ''' <param name="dest">V30 User</param>
        ''' <returns>V30 New User</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                            ByVal dest As v4.DataObjectV40.Device.UserAuth.CUserInfo) _
                            As v4.DataObjectV40.Device.UserAuth.CUserInfo

            ' dest is ByVal, so a replacement made by the delegated call is visible only through
            ' the return value, not through the caller's variable.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' V20 UserSetting To V30 UserSetting
        ''' </summary>
        ''' <param name="source">V20 UserSetting</param>
        ''' <param name="dest">V30 UserSetting</param>
        ''' <returns>V30 UserSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                            ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) _
                            As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef and handed on, so the delegated converter can replace the caller's
            ' variable.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        ''' <summary>
        ''' V20 TypeCounter To V30 TypeCounter
        ''' </summary>
        ''' <param name="source">V20 TypeCounter</param>
        ''' <param name="dest">V30 TypeCounter</param>
        ''' <returns>V30 TypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                            ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) _
                            As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters go to CUser's own converter, not CTrack's, even though the parameter
            ' types are the same.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' V20 SizeCounter To V30 SizeCounter
        ''' </summary>
        ''' <param name="source">V20 SizeCounter</param>
        ''' <param name="dest">V30 SizeCounter</param>
        ''' <returns>V30 SizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) _
                            As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters likewise go to CUser's converter, with the same ByRef dest pattern.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function
    End Class
End Namespace
