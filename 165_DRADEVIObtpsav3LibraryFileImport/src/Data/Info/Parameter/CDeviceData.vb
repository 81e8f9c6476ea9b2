' Groups an authentication type, a track type and three Visual Basic Collection objects for track,
' user and abbreviation entries. Each collection is created empty along with the instance. Copy
' returns a new holder that shares those same collections.
Namespace Data.Info.Parameter
    Public Class CDeviceData
        Public Property AuthType() As Constant.Fixed.EAuthType
            Get
                Return myAuthType
            End Get
            Set(ByVal value As Constant.Fixed.EAuthType)
                myAuthType = value
            End Set
        End Property
        Public Property TrackType() As Constant.Fixed.ETrackType
            Get
                Return myTrackType
            End Get
            Set(ByVal value As Constant.Fixed.ETrackType)
                myTrackType = value
            End Set
        End Property
        ''' <summary>
        ''' On a new instance none of the collections is Nothing. Any setter can later replace its
        ''' collection with another Collection or with Nothing.
        ''' </summary>
        Public Property TrackCollection() As Collection
            Get
                Return myTrackCollection
            End Get
            Set(ByVal value As Collection)
                myTrackCollection = value
            End Set
        End Property
        Public Property UserCollection() As Collection
            Get
                Return myUserCollection
            End Get
            Set(ByVal value As Collection)
                myUserCollection = value
            End Set
        End Property
        Public Property AbbrCollection() As Collection
            Get
                Return myAbbrCollection
            End Get
            Set(ByVal value As Collection)
                myAbbrCollection = value
            End Set
        End Property

        ''' <summary>
        ''' The two enum values are copied, but the three collections are assigned by reference.
        ''' Adding or removing an item through the copy therefore changes the original too.
        ''' CImportData.Copy passes this whole object along, so the sharing reaches one level
        ''' further.
        ''' </summary>
        Friend Function Copy() As CDeviceData
            Dim objResult As New CDeviceData
            With objResult
                .AuthType = Me.AuthType
                .TrackType = Me.TrackType
                .AbbrCollection = Me.AbbrCollection
                .TrackCollection = Me.TrackCollection
                .UserCollection = Me.UserCollection
            End With
            Return objResult
        End Function

        Private myAuthType As Constant.Fixed.EAuthType
        Private myTrackType As Constant.Fixed.ETrackType
        Private myTrackCollection As New Collection
        Private myUserCollection As New Collection
        Private myAbbrCollection As New Collection
    End Class
End Namespace
