Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth

''' <summary>
''' Writes the track maintenance to one locked device: each track of TargetDevice.DeviceData (made by
''' the wizard for this device) is set or deleted by its track ID as its edit flag asks. A device
''' that another job has locked is not written.
''' </summary>
Public Class CWriteMaintenanceTrack
    Inherits CEntryAccess

    Public Sub New(ByVal logFolder As String)
        MyBase.New(logFolder)
    End Sub

    Public Overrides Function Execute() As Boolean
        Return RunAccess("WriteMaintenanceTrack", True, AddressOf WriteTracks)
    End Function

    Private Function WriteTracks() As Boolean
        For Each track As CTrackInfo In TargetDevice.DeviceData.Authentication.TrackCollection
            Dim setting As Parameter.CTrackSetting = track.TrackSetting
            If Not WriteEntry(track.EditFlag, "TrackSetting", "Track", "Track", "TrackID", setting.TrackID, setting) Then Return False
        Next
        Return True
    End Function

End Class
