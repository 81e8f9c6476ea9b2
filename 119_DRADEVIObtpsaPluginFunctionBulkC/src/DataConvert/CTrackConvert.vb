' Converts v30 track records to V30B. The collection overload walks the source and calls the
' per-track overload for each entry. That overload copies each setting field onto a newly created
' V30B track. The nested groups for box, print and send limits are filled member by member on
' objects that the new CTrackInfo already exposes, so none of the source's nested objects are
' reused.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth

Namespace DataConvert

Public Class CTrackConvert

    Public Shared Function v30ToV30B(ByVal v30TrackList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        Dim result As New CTrackInfoCollection

        ' There is no Nothing check here, so v30TrackList must not be Nothing. Tracks keep their
        ' source order.
        For Each track As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In v30TrackList
            result.Add(v30ToV30B(track))
        Next track

        Return result
    End Function

    Public Shared Function v30ToV30B(ByVal v30Track As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As CTrackInfo
        Dim result As New CTrackInfo

        result.TrackSetting.TrackID = v30Track.TrackSetting.TrackID
        result.TrackSetting.TrackName = v30Track.TrackSetting.TrackName
        result.TrackSetting.TrackInfo = v30Track.TrackSetting.TrackInfo
        result.TrackSetting.TrackType = v30Track.TrackSetting.TrackType
        result.TrackSetting.TrackPassword = v30Track.TrackSetting.TrackPassword

        ' Writing into BoxNumberLimit and the other nested members requires New CTrackInfo to have
        ' created them already, since this method creates none of them.
        result.TrackSetting.BoxNumberLimit.LimitOn = v30Track.TrackSetting.BoxNumberLimit.LimitOn
        result.TrackSetting.BoxNumberLimit.Limit = v30Track.TrackSetting.BoxNumberLimit.Limit

        result.TrackSetting.BwPrint.Print = v30Track.TrackSetting.BwPrint.Print
        result.TrackSetting.BwPrint.LimitOn = v30Track.TrackSetting.BwPrint.LimitOn
        result.TrackSetting.BwPrint.Limit = v30Track.TrackSetting.BwPrint.Limit

        result.TrackSetting.ColorPrint.Print = v30Track.TrackSetting.ColorPrint.Print
        result.TrackSetting.ColorPrint.LimitOn = v30Track.TrackSetting.ColorPrint.LimitOn
        result.TrackSetting.ColorPrint.Limit = v30Track.TrackSetting.ColorPrint.Limit

        result.TrackSetting.TotalPrint.Limit = v30Track.TrackSetting.TotalPrint.Limit
        result.TrackSetting.TotalPrint.LimitOn = v30Track.TrackSetting.TotalPrint.LimitOn

        result.TrackSetting.ColorSend.Send = v30Track.TrackSetting.ColorSend.Send

        Return result
    End Function

End Class

End Namespace
