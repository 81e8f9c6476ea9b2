' Converts user-authentication user data from the v2.3 model to the v5.3 model by chaining the
' V23toV30 CUser converter into the V30toV53 CUser converter. The application options object is
' handed only to the second hop; the first hop never sees it. Any option-dependent behaviour is
' therefore decided at the v3.0 to v5.3 step. The counter conversions take no options at all, and
' nothing is stored between calls.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV53.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V23toV53.UserAuth

    Public Class CUser

#Region "Move Function"

        ''' <summary>
        ''' Builds a new v5.3 user collection; oAppOption travels unchanged to the V30toV53 stage
        ''' together with the intermediate v3.0 collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                               As DataObjectV53.Device.UserAuth.CUserInfoCollection
            Dim v53UserList As V53.Device.UserAuth.CUserInfoCollection
            Dim v30UserList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            v53UserList = V30toV53.UserAuth.CUser.CreateCollection(v30UserList, oAppOption)
            Return v53UserList
        End Function

        ''' <summary>
        ''' Converts the whole source list to v3.0 first, then lets V30toV53 MoveCollection place it
        ''' into destList from intStartIndex; its Integer result is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As V53.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim v30UserList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim intRemaining As Integer
            v30UserList = V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            intRemaining = V30toV53.UserAuth.CUser.MoveCollection(v30UserList, destList, intStartIndex, oAppOption)
            Return intRemaining
        End Function

        ''' <summary>
        ''' dest is ByVal, so the converted object reaches the caller only through the return value,
        ''' not through the argument.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As V53.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                    As V53.Device.UserAuth.CUserInfo
            Dim v30UserSource As v3.DataObjectV30.Device.UserAuth.CUserInfo

            ' Nothing as destination leaves the V23toV30 converter to supply the v3.0 object that
            ' feeds the second hop.
            v30UserSource = V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            dest = V30toV53.UserAuth.CUser.ConvertItem(v30UserSource, dest, oAppOption)
            Return dest
        End Function

        ''' <summary>
        ''' Two hops: the v2.3 setting becomes a v3.0 setting starting from a Nothing destination.
        ''' That v3.0 setting, together with oAppOption, then produces the v5.3 setting using the
        ''' caller's dest.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As V53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                      As V53.Device.UserAuth.Parameter.CAuthUserSetting
            Dim List23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim List30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim List30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' List23 and List30 hold single settings objects; List23 just carries source into the
            ' first hop.
            List23 = source

            List30 = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(List23, List30Dest)


            Return V30toV53.UserAuth.CUser.ConvertAuthUserSetting(List30, dest, oAppOption)
        End Function

        ''' <summary>
        ''' Counter conversions here go through CUser's converters and take no oAppOption, unlike
        ''' the item and settings conversions.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V53.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As V53.Device.UserAuth.Parameter.CTypeCounter

            Dim v23TypeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim v30TypeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim v30TypeCounterDest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            v23TypeCounter = source

            v30TypeCounter = V23toV30.UserAuth.CUser.ConvertTypeCounter(v23TypeCounter, v30TypeCounterDest)


            Return V30toV53.UserAuth.CUser.ConvertTypeCounter(v30TypeCounter, dest)
        End Function

        ''' <summary>
        ''' Same pattern for the size counter: v2.3 to v3.0 with a Nothing destination, then v3.0 to
        ''' v5.3 into the caller's dest.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V53.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As V53.Device.UserAuth.Parameter.CSizeCounter

            Dim v23SizeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim v30SizeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim v30SizeCounterDest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            v23SizeCounter = source

            v30SizeCounter = V23toV30.UserAuth.CUser.ConvertSizeCounter(v23SizeCounter, v30SizeCounterDest)


            Return V30toV53.UserAuth.CUser.ConvertSizeCounter(v30SizeCounter, dest)
        End Function

#End Region

    End Class

End Namespace
