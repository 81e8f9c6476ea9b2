Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace V23toV42.UserAuth
    ''' <summary>
    ''' Thin layer over the DataConvertV42 converter for the same V23 and V42 types. Every member
    ''' forwards its arguments unchanged, so results and the handling of null input or a null
    ''' destination are exactly those of the V42 class.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Create UserInfo collection from source list.
        ''' </summary>
        ''' <param name="sourceList">Source list.</param>
        ''' <returns>User collection.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection

            ' No mapping happens here. A change to how V23 users become V42 users belongs in the
            ' DataConvertV42 class, and this entry point picks it up as is.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CUser.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' Move source list to destination list.
        ''' </summary>
        ''' <param name="sourceList">Source list.</param>
        ''' <param name="destList">Destination list.</param>
        ''' <param name="intStartIndex">Index starts to move, default 1.</param>
        ''' <returns>Amount of the moved objects.</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' destList and intStartIndex are handed on untouched, and the returned count is
            ' whatever the V42 converter reports.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CUser.MoveCollection(sourceList, _
                                                                                                       destList, _
                                                                                                       intStartIndex)

        End Function

        ''' <summary>
        ''' Convert user information.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo

            ' dest is passed by value here, unlike the setting and counter methods below, so this
            ' method cannot reassign the caller's variable; callers should use the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Convert Authentication User Setting.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting

            ' Forwarded with the caller's ByRef dest, so any reassignment made by the delegated
            ' method reaches the caller only if that method also takes dest ByRef.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        ''' <summary>
        ''' Convert type counter.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' Convert size counter.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

    End Class
End Namespace
