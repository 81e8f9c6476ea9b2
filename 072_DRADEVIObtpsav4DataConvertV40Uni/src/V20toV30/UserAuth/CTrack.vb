' Converts track data from the 2.0 object model to 3.0 through the 2.3 model, chaining the
' V20toV23 converter with the V23toV30 converter of the v4 conversion library. Functions cover the
' track-info collection, either built new or appended to an existing 3.0 collection from a start
' index. Others cover single track-info items and the track setting, type counter and size counter
' parameters. None of them alters data between the stages, so mapping rules live in the two
' converters, and each function returns the second stage's result.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth

Namespace V20toV30.UserAuth
    ''' <summary>
    ''' 台帳
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim tempInstance As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim returnList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' A new 2.3 collection is built from the whole 2.0 list and then converted as a unit
            ' into the 3.0 collection that is returned.
            tempInstance = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            returnList = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(tempInstance)
            Return returnList
        End Function

        ''' <summary>
        ''' Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                         ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal intStartIndex As Integer) As Integer
            Dim tempSourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' The whole source list is converted to 2.3 before moving. intStartIndex and the
            ' returned Integer pass to and from the second stage without being checked here.
            tempSourceList = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)

            Return v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(tempSourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Track Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
                    ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            Dim tempInstance As v2.DataObjectV23.Device.UserAuth.CTrackInfo
            Dim returnInstance As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' dest is taken ByVal here, so a replacement object assigned to it by the second stage
            ' does not reach the caller, which gets the 3.0 item only through the return value.
            ' The first stage receives a literal Nothing as its target.
            tempInstance = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
            returnInstance = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(tempInstance, dest)
            Return returnInstance
        End Function

        ''' <summary>
        ''' TrackSetting Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                              ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim sourceTemp As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting = source
            Dim destTempOther As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim destTemp As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Dim destTempOtherA As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' The track setting takes the two-stage route: a 2.3 object from the first stage, then
            ' the second stage with the caller's dest.
            destTemp = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(sourceTemp, destTempOtherA)
            destTempOther = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(destTemp, dest)
            Return destTempOther
        End Function

        ''' <summary>
        ''' TypeCounter Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                             ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim sourceTemp As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source
            Dim destTempOther As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim destTemp As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim destTempOtherA As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' The stage order matters because the second converter takes 2.3 input, which only the
            ' first stage produces from the 2.0 counter.
            destTemp = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(sourceTemp, destTempOtherA)
            destTempOther = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(destTemp, dest)
            Return destTempOther
        End Function

        ''' <summary>
        ''' SizeCounter Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                    ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
                    As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim sourceTemp As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source
            Dim destTempOther As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim destTemp As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim destTempOtherA As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Size counters use the ConvertSizeCounter function of each stage, so their mapping is
            ' separate from the type counters.
            destTemp = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(sourceTemp, destTempOtherA)
            destTempOther = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(destTemp, dest)
            Return destTempOther
        End Function
    End Class
End Namespace
