' Converts V2 authenticated user data to the V322 model in three stages: V20 to V23 from the V2
' library, then V23 to V40 and V40 to V322 from DataConvertV421. Every method nests the first
' stage's call inside the second, keeps the V40 result in a local and passes it to the final stage
' together with any caller-supplied destination. Collections, single users, user settings and both
' counter types all take this route through each stage's CUser converter.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV421

Namespace V20toV322.UserAuth
    Public Class CUser

#Region "Public Functions"
        Public Shared Function CreateCollection(ByVal sourceList As V2.DataObject.Device.UserAuth.CUserInfoCollection) _
            As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim tmpConverted As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
            Dim converted As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection

            ' The V23 collection exists only as the argument of the V23-to-V40 call; the
            ' V40-to-V322 step then produces the collection that is returned.
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            converted = v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CUser.CreateCollection(tmpConverted)

            'Return
            Return converted
        End Function


        Public Shared Function MoveCollection(ByVal sourceList As V2.DataObject.Device.UserAuth.CUserInfoCollection, _
             ByRef destList As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
             ByVal intStartIndex As Integer) As Integer
            Dim tmpConverted As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
            Dim converted As Integer

            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' As in CreateCollection, the first two stages produce new collections; destList and
            ' intStartIndex are used only by the final MoveCollection, whose Integer result is
            ' returned as it is.
            converted = v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CUser.MoveCollection(tmpConverted, destList, intStartIndex)

            'Return
            Return converted
        End Function


        ''' <summary>
        ''' dest is taken ByVal, so a replacement object from the last stage reaches the caller only
        ''' as the return value, whereas the ByRef parameters of the methods below also update the
        ''' caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV322.Device.UserAuth.CUserInfo) _
            As v4.DataObjectV322.Device.UserAuth.CUserInfo
            Dim tmpConverted As v4.DataObjectV40.Device.UserAuth.CUserInfo
            Dim converted As v4.DataObjectV322.Device.UserAuth.CUserInfo

            ' Nothing is passed to both inner stages, so neither of them writes into an object
            ' supplied by the caller.
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CUser.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            converted = v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CUser.ConvertItem(tmpConverted, dest)

            'Return
            Return converted
        End Function

        ''' <summary>
        ''' The user setting follows the same nested chain through each stage's
        ''' ConvertAuthUserSetting, and only the final stage receives dest.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
            Dim tmpConverted As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
            Dim converted As v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting

            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CUser.ConvertAuthUserSetting( _
                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
            converted = v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CUser.ConvertAuthUserSetting(tmpConverted, dest)

            'Return
            Return converted
        End Function


        ''' <summary>
        ''' These counters go through each stage's CUser converters, separate from
        ''' CTrack.ConvertTypeCounter, which takes the same V2 and V322 types through the CTrack
        ''' converters.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpConverted As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            Dim converted As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CUser.ConvertTypeCounter( _
                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            converted = v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CUser.ConvertTypeCounter(tmpConverted, dest)

            'Return
            Return converted
        End Function


        ''' <summary>
        ''' Uses the same nested chain as ConvertTypeCounter, calling each stage's
        ''' ConvertSizeCounter and giving dest only to the V40-to-V322 step.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpConverted As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            Dim converted As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CUser.ConvertSizeCounter( _
                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            converted = v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CUser.ConvertSizeCounter(tmpConverted, dest)

            'Return
            Return converted
        End Function
#End Region

    End Class
End Namespace
