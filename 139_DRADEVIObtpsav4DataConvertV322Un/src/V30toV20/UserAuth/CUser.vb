Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V30toV20.UserAuth
    ''' <summary>
    ''' V30-to-V20 user conversions, each forwarded to the V30 CUser converter. Handling of empty or
    ''' Nothing input is decided there.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' UserInfoCollectionを新規作成
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <returns>CUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As v2.DataObject.Device.UserAuth.CUserInfoCollection

            ' Builds the V20 user collection from the V30 one. This wrapper adds no copying of its
            ' own.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CUser.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' CheckListに該当するItemのみコピー
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <param name="destList">コピー先</param>
        ''' <returns>0=正常終了／-1=エラー</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                                ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                ByVal intStartIndex As Integer) As Integer

            ' intStartIndex is passed through untouched. The integer result is returned without
            ' being checked or translated.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' v30 User To V20 User
        ''' </summary>
        ''' <param name="source">v30 User</param>
        ''' <param name="dest">V20 User</param>
        ''' <returns>V20 New User</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CUserInfo, _
                            ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo) _
                            As v2.DataObject.Device.UserAuth.CUserInfo

            ' dest is ByVal, so a replacement made by the delegated call is visible only through
            ' the return value, not through the caller's variable.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' V30 UserSetting To V20 UserSetting
        ''' </summary>
        ''' <param name="source">V30 UserSetting</param>
        ''' <param name="dest">V20 UserSetting</param>
        ''' <returns>V20 UserSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                            ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) _
                            As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef and handed on, so the delegated converter can replace the caller's
            ' variable.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        ''' <summary>
        ''' V30 TypeCounter To V20 TypeCounter
        ''' </summary>
        ''' <param name="source">V30 TypeCounter</param>
        ''' <param name="dest">V20 TypeCounter</param>
        ''' <returns>V20 TypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                            ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                            As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters go to CUser's own converter, not CTrack's, even though the parameter
            ' types are the same.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' V30 SizeCounter To V20 SizeCounter
        ''' </summary>
        ''' <param name="source">V30 SizeCounter</param>
        ''' <param name="dest">V20 SizeCounter</param>
        ''' <returns>V20 SizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                            As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters likewise go to CUser's converter, with the same ByRef dest pattern.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

    End Class
End Namespace
