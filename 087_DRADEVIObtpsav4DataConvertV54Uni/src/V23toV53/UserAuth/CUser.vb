' Upgrades user-info data from V23 to V53 by chaining two converters. Each method builds an
' intermediate V30 object with the V23toV30 CUser converter, then passes it to the V30toV53 CUser
' converter, whose result is returned unchanged. The application option object is forwarded only
' to the second hop, because the V23toV30 calls take no such argument. The two counter conversions
' take no option at all. The class keeps no state, so its methods can be called in any order.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V23toV53.UserAuth
    ''' <summary>
    ''' Convert User Setting data from old version to latest (UserInfo object and collection of them)
    ''' </summary>
    Public Class CUser
        Public Shared Function _
        CreateCollection(ByVal sourceList As V23.CUserInfoCollection, _
                         ByVal oAppOption As CAppOption) As CUserInfoCollection

            Dim oTmp As V30.CUserInfoCollection
            ' The whole V23 list is converted to a V30 collection first; oAppOption plays no part
            ' at this step.
            oTmp = V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            Return V30toV53.UserAuth.CUser.CreateCollection(oTmp, oAppOption)
        End Function

        Public Shared Function _
        MoveCollection(ByVal sourceList As V23.CUserInfoCollection, _
                               ByRef destList As CUserInfoCollection, _
                               ByVal intStartIndex As Integer, _
                               ByVal oAppOption As CAppOption) As Integer

            Dim oTmp As V30.CUserInfoCollection
            ' The first hop always builds a separate V30 collection. destList and intStartIndex
            ' are passed only to the V53 hop, which also produces the returned Integer.
            oTmp = V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            Return V30toV53.UserAuth.CUser.MoveCollection(oTmp, destList, intStartIndex, oAppOption)

        End Function

        Public Shared Function _
        ConvertItem(ByVal source As V23.CUserInfo, _
                           ByVal dest As CUserInfo, _
                           ByVal oAppOption As CAppOption) As CUserInfo

            Dim UserTmp As V30.CUserInfo
            ' With Nothing as the destination, the intermediate record comes solely from the
            ' return value. The caller's dest object is only handed to the second hop, together
            ' with oAppOption.
            UserTmp = V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            Return V30toV53.UserAuth.CUser.ConvertItem(UserTmp, dest, oAppOption)

        End Function

        'function convert Authenticate User setting data
        Public Shared Function _
        ConvertAuthUserSetting(ByVal source As V23.Parameter.CAuthUserSetting, _
                                     ByRef dest As Parameter.CAuthUserSetting, _
                                     ByVal oAppOption As CAppOption) As Parameter.CAuthUserSetting

            Dim sourceV23 As V23.Parameter.CAuthUserSetting = source
            Dim sourceDataTmp As V30.Parameter.CAuthUserSetting
            Dim DestDataTmp As V30.Parameter.CAuthUserSetting = Nothing

            ' The V23 authentication setting is converted without the option object, so only the
            ' second hop can let oAppOption affect the result.
            sourceDataTmp = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(sourceV23, DestDataTmp)

            ' dest and oAppOption go straight to the V30toV53 converter; this method itself
            ' neither reads nor writes dest.
            Return V30toV53.UserAuth.CUser.ConvertAuthUserSetting(sourceDataTmp, dest, oAppOption)
        End Function

        'function convert Type counter data
        Public Shared Function _
        ConvertTypeCounter(ByVal source As V23.Parameter.CTypeCounter, _
                              ByRef dest As Parameter.CTypeCounter) As Parameter.CTypeCounter

            Dim sourceV23 As V23.Parameter.CTypeCounter = source
            Dim sourceDataTmp As V30.Parameter.CTypeCounter
            Dim DestDataTmp As V30.Parameter.CTypeCounter = Nothing

            ' The counter types are the same as in the track converter, but this path goes through
            ' the CUser converters at both hops rather than the CTrack ones.
            sourceDataTmp = V23toV30.UserAuth.CUser.ConvertTypeCounter(sourceV23, DestDataTmp)

            Return V30toV53.UserAuth.CUser.ConvertTypeCounter(sourceDataTmp, dest)
        End Function

        'function convert Size counter data
        Public Shared Function _
        ConvertSizeCounter(ByVal source As V23.Parameter.CSizeCounter, _
                    ByRef dest As Parameter.CSizeCounter) As Parameter.CSizeCounter

            Dim sourceV23 As V23.Parameter.CSizeCounter = source
            Dim sourceDataTmp As V30.Parameter.CSizeCounter
            Dim DestDataTmp As V30.Parameter.CSizeCounter = Nothing

            ' Size counters follow the same CUser route; the V30 value is taken from the return of
            ' the first hop, not from DestDataTmp.
            sourceDataTmp = V23toV30.UserAuth.CUser.ConvertSizeCounter(sourceV23, DestDataTmp)

            Return V30toV53.UserAuth.CUser.ConvertSizeCounter(sourceDataTmp, dest)
        End Function
    End Class
End Namespace
