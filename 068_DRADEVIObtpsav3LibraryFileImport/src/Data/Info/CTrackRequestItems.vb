
' Holds a password-tracking flag and a list of keys as one part of a request, and copies them when
' CRequest.Copy runs.
Namespace Data.Info
    ''' <summary>
    ''' Password-tracking flag and key list for one request; Copy never hands out
    ''' the source's list object itself.
    ''' </summary>
    Public Class CTrackRequestItems
        Public Property TrackTypePassword() As Boolean
            Get
                Return myTrackTypePassword
            End Get
            Set(ByVal value As Boolean)
                myTrackTypePassword = value
            End Set
        End Property
        Public Property KeyList() As ArrayList
            Get
                Return myKeyList
            End Get
            Set(ByVal value As ArrayList)
                myKeyList = value
            End Set
        End Property

        Friend Function Copy() As Data.Info.CTrackRequestItems
            Dim objRequestItems As New Data.Info.CTrackRequestItems
            With objRequestItems
                .TrackTypePassword = Me.TrackTypePassword
                ' ArrayList.Clone returns a shallow copy typed as Object, converted here to
                ' ArrayList: the list is new, but its elements are the same objects. A KeyList set
                ' to Nothing makes this line throw.
                .KeyList = Me.KeyList.Clone
            End With
            Return objRequestItems
        End Function


        Private myTrackTypePassword As Boolean
        ''' <summary>
        ''' Starts as an empty list, so Copy works on a new instance without any setup.
        ''' </summary>
        Private myKeyList As New ArrayList
    End Class
End Namespace
