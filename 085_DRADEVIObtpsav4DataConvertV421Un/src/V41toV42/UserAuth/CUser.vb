' Exposes V41-to-V42 conversion for user information: collections, single user items,
' authentication user settings, and per-type and per-size counters. Every method forwards its
' arguments unchanged to the same-named method of
' DataConvertV42.UnityToUnity.V41toV42.UserAuth.CUser and returns that result, so this class holds
' no state and adds no checks. The counter converters take the same V41 and V42 parameter types as
' those in CTrack but route to the CUser delegate instead.
Namespace V41toV42.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Hands the source collection, the caller's destList reference and intStartIndex to the
        ''' delegate unchanged, and returns the delegate's Integer directly. A replacement of
        ''' destList reaches the caller only if the delegate also takes it ByRef.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, while the settings and counter converters take it ByRef. Callers
        ''' must therefore keep the returned CUserInfo rather than rely on their variable being
        ''' updated.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting


            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, _
                                                         ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) _
                                                         As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, _
                                                         ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) _
                                                         As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function


    End Class
End Namespace
