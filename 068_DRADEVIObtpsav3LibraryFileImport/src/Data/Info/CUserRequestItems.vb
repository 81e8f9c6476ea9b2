
' Holds two Boolean options and a key list for the user part of a request, and copies them when
' CRequest.Copy runs.
Namespace Data.Info
    Public Class CUserRequestItems
        Public Property AuthTypeServer() As Boolean
            Get
                Return myAuthTypeServer
            End Get
            Set(ByVal value As Boolean)
                myAuthTypeServer = value
            End Set
        End Property
        Public Property TrackOnWith() As Boolean
            Get
                Return myTrackOnWith
            End Get
            Set(ByVal value As Boolean)
                myTrackOnWith = value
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

        Friend Function Copy() As Data.Info.CUserRequestItems
            Dim objRequestItems As New Data.Info.CUserRequestItems
            With objRequestItems
                .AuthTypeServer = Me.AuthTypeServer
                .TrackOnWith = Me.TrackOnWith
                ' Clone is shallow: the copy gets a new ArrayList holding the same key objects, so
                ' adding or removing keys on the copy leaves this list alone, but changing a
                ' shared key object shows in both.
                .KeyList = Me.KeyList.Clone
            End With
            Return objRequestItems
        End Function


        Private myAuthTypeServer As Boolean
        Private myTrackOnWith As Boolean
        ''' <summary>
        ''' Starts empty, not Nothing, so Copy succeeds on a freshly created instance.
        ''' </summary>
        Private myKeyList As New ArrayList
    End Class
End Namespace
