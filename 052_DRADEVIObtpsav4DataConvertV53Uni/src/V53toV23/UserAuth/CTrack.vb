' Converts V53 tracking data (track info collections, single track entries, track settings, and
' type and size counters) to V23 in two stages. Each method hands the V53 input to the V53toV30
' CTrack converter, imported as ProductAuth. It then gives the V30 result and the caller's target
' to the v3 library's V30toV23 CTrack converter and returns that converter's result. No V53 field
' is read directly here.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Imports ProductAuth = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CTrack

Imports i23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports i30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports ab = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports ab2 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Imports ast = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V53toV23.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' The V30 collection is only an intermediate; the V23 collection returned is built by
            ' the second stage from it.
            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = ProductAuth.CreateCollection(sourceList)
            Dim item23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(item30)
            Return item23
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Rather than moving V53 items itself, the method first builds a complete V30
            ' collection with CreateCollection. It then lets the V30toV23 MoveCollection place
            ' that collection into destList from intStartIndex, and the returned count is exactly
            ' what that call reports.
            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = ProductAuth.CreateCollection(sourceList)
            Dim intCnt As Integer = psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(item30, destList, intStartIndex)
            Return intCnt
        End Function

        ''' <summary>
        ''' Unlike the other converters in this class, dest is passed ByVal, so if the second stage
        ''' assigns a different object, the caller sees it only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As i23.Device.UserAuth.CTrackInfo) As i23.Device.UserAuth.CTrackInfo
            Dim item30 As i30.Device.UserAuth.CTrackInfo = ProductAuth.ConvertItem(source, Nothing)
            Dim item23 As i23.Device.UserAuth.CTrackInfo = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(item30, dest)
            Return item23
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            ' As in every method here, the V53toV30 step is given Nothing as its target, and only
            ' the caller's dest, through this ByRef parameter, flows into the V30toV23 step.
            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = ProductAuth.ConvertTrackSetting(source, Nothing)
            Dim item20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(item30, dest)
            Return item20
        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' Only item30 reaches the second stage, so any counter data the V30 type cannot hold
            ' is not carried into the V23 result.
            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = ProductAuth.ConvertTypeCounter(source, Nothing)
            Dim item20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(item30, dest)
            Return item20
        End Function


        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                          ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = ProductAuth.ConvertSizeCounter(source, Nothing)
            Dim item20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(item30, dest)
            Return item20
        End Function
    End Class
End Namespace
