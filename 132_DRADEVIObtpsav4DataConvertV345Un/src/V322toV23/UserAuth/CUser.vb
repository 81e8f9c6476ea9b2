' Converts V322 user collections, single user entries, user auth settings and type and size
' counters to V23. Each method runs the V322-to-V40 converter and feeds its V40 result straight
' into the V40-to-V23 converter. The class keeps no state, so every call stands alone.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace V322toV23.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection) As DataObjectV23.Device.UserAuth.CUserInfoCollection
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CUser.CreateCollection( _
                        DataConvertV345.UnityToUnity.V322toV40.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The whole source list is first turned into a V40 collection, and only then moved into
        ''' destList from intStartIndex onward. The integer result comes unchanged from the
        ''' V40-to-V23 mover.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CUser.MoveCollection( _
                        DataConvertV345.UnityToUnity.V322toV40.UserAuth.CUser.CreateCollection(sourceList), _
                        destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is passed by value here, while the setting and counter converters take it by
        ''' reference. A replacement object made by the second hop reaches the caller only through
        ''' the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo) As DataObjectV23.Device.UserAuth.CUserInfo
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CUser.ConvertItem( _
                            DataConvertV345.UnityToUnity.V322toV40.UserAuth.CUser.ConvertItem(source, Nothing), _
                            dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ' The first hop receives Nothing as destination, so the caller's dest takes part only
            ' in the V40-to-V23 step.
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                            DataConvertV345.UnityToUnity.V322toV40.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), _
                            dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' Same two-hop route as the other converters. The V322 counter never meets the V23
            ' destination directly; only the V40 copy does.
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CUser.ConvertTypeCounter( _
                        DataConvertV345.UnityToUnity.V322toV40.UserAuth.CUser.ConvertTypeCounter(source, Nothing), _
                        dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CUser.ConvertSizeCounter( _
                        DataConvertV345.UnityToUnity.V322toV40.UserAuth.CUser.ConvertSizeCounter(source, Nothing), _
                        dest)
        End Function

    End Class
End Namespace
