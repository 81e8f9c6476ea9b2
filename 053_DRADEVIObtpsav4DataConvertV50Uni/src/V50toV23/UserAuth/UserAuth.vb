' Converts user authentication data from the V50 model to V23. This covers the authentication
' setting with its Active Directory domain info, usage tracking records and counters, and user
' records with their settings and counters. Every method calls the matching V50-to-V30 converter
' with Nothing as its target, then hands the V30 result and the caller's destination to the
' matching V30-to-V23 converter. Extra inputs such as the tracking flag and the application
' options are consumed only by the first stage, since the V30-to-V23 calls take none. No state is
' shared, so the methods can be called in any order.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV23.UserAuth
#Region " CAuthSetting "
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CAuthSetting _
                                        , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting _
                                        , ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting

            Dim data30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' IsNeedTrack reaches only the V50-to-V30 step, so the V23 result depends on it only
            ' through the V30 object produced there.
            data30 = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(data30, dest)
        End Function

        ''' <summary>
        ''' Takes and returns a single domain info object, converted through V30 to V23.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim data30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            data30 = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertList(source)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(data30)
        End Function
    End Class

#End Region

#Region " CTrack "
    Public Class CTrack
        ''' <summary>
        ''' Builds a new V23 track collection by converting the whole V50 collection to V30 first
        ''' and then creating the V23 collection from that.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim oTemp As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            oTemp = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(oTemp)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection _
                                        , ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection _
                                        , ByVal intStartIndex As Integer) As Integer
            Dim oTemp As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The result is not returned as a new list. The V50 items are first gathered into a
            ' temporary V30 collection, and the V30-to-V23 step then moves them into destList from
            ' intStartIndex; its integer result is returned unchanged.
            oTemp = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(oTemp, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' Here dest is ByVal, unlike in most item methods, so any replacement object made by the
        ''' second stage reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CTrackInfo _
                                        , ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
            Dim tempV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(tempV30, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting _
                                                , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Dim tempv30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' The track setting follows the same two-stage route, and the caller's dest goes only
            ' to the V30-to-V23 step.
            tempv30 = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(tempv30, dest)
        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter _
                                            , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim tempv30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Counters here go through the CTrack converters of both stages, so tracking counters
            ' and the user counters in CUser stay on separate paths even though their types match.
            tempv30 = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(tempv30, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter _
                                                , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim oTemp As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter is converted to V30 without a target, then passed with dest to the
            ' V30-to-V23 size counter converter, whose result is returned.
            oTemp = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(oTemp, dest)

        End Function
    End Class
#End Region

#Region " CUser "
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection _
                                        , ByVal oAppOption As CAppOption _
                                        ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim oTemp As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The application options shape only the V50-to-V30 user conversion, after which the
            ' V30 collection is turned into a new V23 collection.
            oTemp = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(oTemp)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection _
                                        , ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection _
                                        , ByVal intStartIndex As Integer _
                                        , ByVal oAppOption As CAppOption) As Integer
            Dim oTemp As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' This reuses CreateCollection of the V50-to-V30 stage to build a temporary V30 list.
            ' The V30-to-V23 MoveCollection then places its users into destList starting at
            ' intStartIndex, and that call's integer is returned.
            oTemp = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(oTemp, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' As in CTrack.ConvertItem, dest is ByVal, so callers should take the converted user from
        ''' the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CUserInfo _
                                        , ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo _
                                        , ByVal oAppOption As CAppOption _
                                ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            Dim tempV30 As v3.DataObjectV30.Device.UserAuth.CUserInfo = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(tempV30, dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting _
                                                , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting _
                                                , ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim tempv30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' The options go to the first stage only, and the second stage receives the V30
            ' setting and the caller's ByRef dest.
            tempv30 = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(tempv30, dest)
        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter _
                                            , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim tempv30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' User counters go through the CUser converters of both stages, not the CTrack ones,
            ' even though the parameter types are the same.
            tempv30 = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(tempv30, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter _
                                                , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim oTemp As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' The user size counter takes the same two-stage route: Nothing is the V30 target, and
            ' dest is used only by the V30-to-V23 step.
            oTemp = v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(oTemp, dest)

        End Function
    End Class
#End Region
End Namespace
