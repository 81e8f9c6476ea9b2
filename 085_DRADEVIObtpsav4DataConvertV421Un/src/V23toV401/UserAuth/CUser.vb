' Converts V23 user data to V401: user info collections, moves of a collection into an existing
' list, single users, the auth user setting, and the type counter and size counter parameters.
' Each Shared method forwards its arguments to the same-named method of
' DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser and returns the result unchanged. The
' layout mirrors CTrack, but the counter conversions here go to a separate converter class.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV401.UserAuth
    ''' <summary>
    ''' [U[
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region "R[UbVIuWFNgNX"

        ''' <summary>
        ''' [U[RN V35Œǉ
        ''' </summary>
        ''' <param name="sourceList">񎟃[U[RÑp̃IuWFNg</param>
        ''' <returns>IuWFNgAnull̏ꍇ͓Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection) As DataObjectV401.Device.UserAuth.CUserInfoCollection

            ' The whole V23 user collection is converted in a single call. How an empty or Nothing
            ' sourceList comes out is up to that converter.
            Dim work_Collection As DataObjectV401.Device.UserAuth.CUserInfoCollection = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.CreateCollection(sourceList)

            Return work_Collection


        End Function

#End Region

#Region "[Ug[U["


        ''' <summary>
        ''' R~O(_[WbN)ɂ[U[csȉ̈ړ
        ''' </summary>
        ''' <param name="sourceList">񎟃I[U[c</param>
        ''' <param name="destList">Ńt@CUXg</param>
        ''' <param name="intStartIndex">X^[gCfbNX</param>
        ''' <returns>sԍ</returns>
        ''' <remarks>ũٰ݃~Rݒ肷ׁAڍsԍԂB</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV401.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' destList is passed ByRef with intStartIndex unchanged. The integer the V401
            ' MoveCollection returns is stored in the function name and returned.
            MoveCollection = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

            Return MoveCollection
        End Function
#End Region

#Region "[UAhF@\V35Œǉ"

        ''' <summary>
        ''' [UͪʂݒݒB
        ''' </summary>
        ''' <param name="Source">񎟃[U[</param>
        ''' <param name="Dest">Ńp[^/param>
        ''' <returns>IuWFNg</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV401.Device.UserAuth.CUserInfo) As DataObjectV401.Device.UserAuth.CUserInfo

            ' dest is ByVal, so an object the converter assigns to dest stays inside that call.
            ' The caller gets the converted user from the returned CUserInfo.
            Dim ConvertUser As DataObjectV401.Device.UserAuth.CUserInfo = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertItem(source, dest)

            Return ConvertUser
        End Function
#End Region

#Region "[UFؐݒ"

        ''' <summary>
        ''' [UFؐݒphIuWFNg
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal Source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef Dest As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting

            ' The auth user setting is converted directly from V23 to V401, with Dest passed ByRef
            ' and the converter's return value handed back.
            Dim ConvertWork As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertAuthUserSetting(Source, Dest)

            Return ConvertWork
        End Function

#End Region

#Region "ʎgpʃJEg̐ݒagbgj"
        ''' <summary>
        ''' ʎgpʂ̐ݒf[^̃R[hϊ
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal Source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef Dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters for users go to the CUser converter's ConvertTypeCounter. This is
            ' separate from the track version in CTrack, even though both take the same V23 and
            ' V401 types.
            Dim ConvertWork As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertTypeCounter(Source, Dest)

            Return ConvertWork
        End Function
#End Region

#Region "pJE^[̗"
        ''' <summary>
        ''' pJE^[öꗗݒ
        ''' </summary>
        ''' <param name="Source">񎟃I[U[</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal Source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef Dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

            ' CSizeCounter converts the same way; ConvertWork only holds the converter's result
            ' for the Return.
            Dim ConvertWork As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertSizeCounter(Source, Dest)

            Return ConvertWork
        End Function
#End Region
    End Class
End Namespace
