' Forwards 2.3-to-3.0 user info conversions to
' v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser. These cover a new collection, a move
' into an existing collection from a start index, a single user, and the auth user setting, type
' counter and size counter parameters. Nothing is read or changed here, so every conversion rule,
' null case and exception comes from that class and must be changed there.
Namespace V23toV30.UserAuth

    Public Class CUser

        ''' <summary>
        ''' UserInfoCollection
        ''' </summary>
        ''' <param name="sourceList">取得元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' Builds a 3.0 user collection from sourceList with no destination argument, so the
            ' collection returned is the one the v3 converter creates.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

        End Function


        ''' <summary>
        ''' UserInfoCollection
        ''' </summary>
        ''' <param name="sourceList">取得元</param>
        ''' <param name="destList">取得先</param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' destList is passed ByRef together with intStartIndex, and the Integer returned is
            ' the v3 converter's own result. Its meaning and the way the start index is used are
            ' decided in that class.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' UserInfo
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo

            ' dest is declared ByVal, so if the v3 converter assigns a new object to it, that
            ' object reaches the caller only as the return value.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' AuthUserSetting
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            ' Uses the same pass-through pattern for the auth user setting; dest goes on as
            ' received.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function


        ''' <summary>
        ''' TypeCounter
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' The counter types here are the same UserAuth.Parameter types that CTrack converts,
            ' but these calls go to the v3 CUser class.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function


        ''' <summary>
        ''' SizeCounter
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Uses the same pass-through pattern for the size counter.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

    End Class

End Namespace
