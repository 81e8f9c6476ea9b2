Namespace Data.Info
    ''' <summary>The imported records, each a Hashtable keyed by Fixed.EAbbrKey, EUserKey or ETrackKey.</summary>
    Public Class CDeviceData
        Public Property AbbrCollection() As New ArrayList
        Public Property UserCollection() As New ArrayList
        Public Property TrackCollection() As New ArrayList
    End Class
End Namespace
