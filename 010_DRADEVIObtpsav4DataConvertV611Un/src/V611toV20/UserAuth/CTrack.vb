' Converts Ver.6.11 user-auth tracking data to Ver.2.0: track info collections and items, track
' settings, type counters and size counters. Every method calls the Ver.6.11-to-Ver.3.0 converter
' of the same name, then the Ver.3.0-to-Ver.2.3 one, then the Ver.2.3-to-Ver.2.0 one, each stage
' taking the previous result. Only the last stage sees the caller's destination or start index.
' Earlier stages get Nothing or build new collections. The methods keep no state between calls and
' do not depend on each other.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Imports V23 = DRADEVIO.bt.psa.v2.DataObject
Imports T30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports T411 = DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V611toV20.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' The returned collection is the one built by the Ver.2.3-to-Ver.2.0 CreateCollection. The
        ''' Ver.3.0 and Ver.2.3 collections in between are dropped when the method returns.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As T411.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' Holds the intermediate Ver.2.3 collection. The Ver.2.0 result is built only in the
            ' return statement.
            Dim dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
            Dim destT30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = Nothing
            ' to ver3.0
            destT30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CTrack.CreateCollection(sourceList)
            'to Ver 23
            dest = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(destT30)


            ' Runs last because it consumes the Ver.2.3 collection built by the two calls above.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(dest)
        End Function

        '------------------------------------------------------------------------------
        ' Move Collection
        '
        ' Return: Integer
        '
        ' Parameters: sourceList -  ver.6.11 TrackInfoCollection
        '             destList -   ver.2.0 TrackInfoCollection
        '             intStartIndex   - start index
        '------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection _
                                , ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
                                , ByVal intStartIndex As Integer _
                                ) As Integer
            ' The first two stages use CreateCollection, so they build whole new collections and
            ' ignore intStartIndex. Only the final stage is given destList and intStartIndex.
            Dim destCupy As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
            Dim destT30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = Nothing

            'To Ver3.0
            destT30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CTrack.CreateCollection(sourceList)
            'To Ver2.3
            destCupy = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(destT30)

            ' The whole source list is converted before intStartIndex is applied, so every source
            ' item passes through both earlier stages whatever the start index is. The final
            ' stage's Integer is returned unchanged.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(destCupy, destList, intStartIndex)
        End Function

        '------------------------------------------------------------------------------
        ' Convert Item
        '
        ' Return: dest
        ' Parameters: source - Ver.6.11 TrackInfo
        '             dest   - Ver.2.0 TrackInfo
        ' Remarks:
        '           V30.TrackInfo --> V23.TrackInfo --> V20.TrackInfo
        '------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
            ' Unlike the other methods here, dest is taken ByVal. If the final stage creates a new
            ' object, the caller's variable is not updated, so the caller must use the return
            ' value. The intermediate stages get Nothing and build fresh objects.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = Nothing
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = Nothing

            'Convert v611 to v30
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            'Convert v30 to v23
            destV23 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(sourceV30, Nothing)

            ' dest is handed only to this final stage; the two earlier stages were given Nothing.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(destV23, dest)
        End Function

        '------------------------------------------------------------------------------
        ' Convert Track Setting
        '   Parameters: [IN]source  -   CTrackSetting
        '               [OUT]dest   -   Nothing
        '
        ' Return: converted CTrackSetting
        '------------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' This is the same chain for the track setting parameter. dest is ByRef and is
            ' forwarded only to the Ver.2.3-to-Ver.2.0 stage, while the earlier stages start from
            ' Nothing.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

            'Convert v611 to v30
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            'Convert v30 to v23
            destV23 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(sourceV30, Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(destV23, dest)
        End Function

        '------------------------------------------------------------------------------
        ' Convert Type Counter
        '   Parameters: [IN]source  -   CTypeCounter
        '               [OUT]dest   -   Nothing
        '
        ' Return: converted CTypeCounter
        '------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Each stage uses the CTrack type counter converter. The caller's dest is forwarded
            ' only to the last one, and that stage's result is what is returned.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            'Convert v611 to v30
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            'Convert v30 to v23
            destV23 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(sourceV30, Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(destV23, dest)
        End Function

        '------------------------------------------------------------------------------
        ' Convert Size Counter
        '   Parameters: [IN]source  -   CSizeCounter
        '               [OUT]dest   -   Nothing
        '
        ' Return: converted CSizeCounter
        '------------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter _
                                                , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' This follows the same pattern as ConvertTypeCounter for the size counter. The
            ' Ver.3.0 and Ver.2.3 counters are temporary and are never handed back to the caller.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            'Convert v611 to v30
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            'Convert v30 to v23
            destV23 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(sourceV30, Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(destV23, dest)
        End Function
    End Class
End Namespace
