' Holds a password flag and a key list. Copy duplicates the object, and SetV3DataObject fills it
' from the matching v2 request object. In both paths the key list is cloned rather than assigned
' by reference.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib

Namespace Data.Info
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

        ''' <summary>
        ''' ArrayList.Clone is shallow: the copy gets its own list, but its elements are the same
        ''' objects as in this list. If KeyList has been set to Nothing, this call throws a
        ''' NullReferenceException.
        ''' </summary>
        Friend Function Copy() As Data.Info.CTrackRequestItems
            Dim objRequestItems As New Data.Info.CTrackRequestItems
            With objRequestItems
                .TrackTypePassword = Me.TrackTypePassword
                .KeyList = Me.KeyList.Clone
            End With
            Return objRequestItems
        End Function

        Friend Sub SetV3DataObject(ByVal objRequest As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CRequest)
            Dim objV2Info As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.CTrackRequestItems = objRequest.TrackRequestItems
            Me.TrackTypePassword = objV2Info.TrackTypePassword
            Me.KeyList = objV2Info.KeyList.Clone
        End Sub

        Private myTrackTypePassword As Boolean
        Private myKeyList As New ArrayList
    End Class
End Namespace
