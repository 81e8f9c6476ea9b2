' Converts user-authentication data from V53 to V23 through V30 intermediates. Each method runs
' the V53toV30 UserAuth converter and hands its result to the matching V30toV23 converter. The
' application option reaches only the first stage, and the second stage is called without it, so
' any choice that depends on the option is made while the V30 form is produced. The methods hold
' no state and may be called in any order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine


Namespace V53toV23.UserAuth
    Public Class CUser
        ''' <summary>
        ''' The option goes with the source list into the first stage's CreateCollection, and the
        ''' V30 collection it returns is then converted to V23 and returned.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As AppOption.CAppOption _
                                           ) As DataObjectV23.Device.UserAuth.CUserInfoCollection
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                                    DataConvertV71.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
        End Function

        ''' <summary>
        ''' The source list is converted in full into a temporary V30 collection, using oAppOption,
        ''' before its items are moved into destList from intStartIndex. The integer returned comes
        ''' from the V30toV23 MoveCollection as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption _
                                             ) As Integer
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection( _
                                    DataConvertV71.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), _
                                    destList, _
                                    intStartIndex)

        End Function

        ''' <summary>
        ''' Nothing is passed as the intermediate V30 destination, so the V30 user comes from the
        ''' first stage's return value and only the caller's dest receives the final V23 values.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As AppOption.CAppOption _
                                          ) As DataObjectV23.Device.UserAuth.CUserInfo

            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                                    DataConvertV71.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), dest)
        End Function

        ''' <summary>
        ''' The authentication setting takes the same path, and oAppOption is used in the V53toV30
        ''' step only.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByVal oAppOption As AppOption.CAppOption _
                                                     ) As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                                        DataConvertV71.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), dest)
        End Function

        ''' <summary>
        ''' Counters are converted without the application option in either stage, so this method
        ''' and ConvertSizeCounter take only source and dest.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
                                                ) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                                    DataConvertV71.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                 ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
                                                 ) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
                                    DataConvertV71.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
