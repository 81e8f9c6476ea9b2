' Converts user records and their parameters from V40 to V34: user collections, single users, the
' authentication user setting, and the per-type and per-size counters. Each method is a one-line
' pass-through to DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser with the same argument
' order. Any rule about empty, null or duplicate users belongs to the delegate. The counter
' methods take the same parameter types as those in CTrack but forward to CUser's delegate
' instead.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataConvertV34

Namespace V40toV34.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Create Collection
        ''' </summary>
        Public Overloads Shared Function CreateCollection( _
                    ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection _
                    ) As DataObjectV34.Device.UserAuth.CUserInfoCollection

            ' The caller gets back a whole V34 collection built by the delegate; nothing is passed
            ' in to fill.
            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.CreateCollection(sourceList)

        End Function

        Public Overloads Shared Function MoveCollection( _
                    ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                    ByRef destList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                    ByVal intStartIndex As Integer _
                    ) As Integer

            ' The start index, destination and Integer result pass through unchecked, so a
            ' negative or out-of-range index is left to the delegate.
            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert Item
        ''' </summary>
        Public Overloads Shared Function ConvertItem( _
                    ByVal source As DataObjectV40.Device.UserAuth.CUserInfo, _
                    ByVal dest As DataObjectV34.Device.UserAuth.CUserInfo _
                    ) As DataObjectV34.Device.UserAuth.CUserInfo

            ' dest is ByVal, so the delegate can change the passed V34 user object but cannot
            ' replace the caller's reference.
            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        Public Overloads Shared Function ConvertAuthUserSetting( _
            ByVal source As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting _
            ) As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
            ' Converts the authentication user setting parameter, passing source and dest through
            ' unchanged.
            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' Convert TypeCounter
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter( _
                    ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, _
                    ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter _
                    ) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' Convert SizeCounter
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter( _
                    ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, _
                    ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter _
                    ) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

    End Class
End Namespace
