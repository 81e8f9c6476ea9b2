' Holds track options: a password flag and a list of track keys. Copy gives a new instance with
' the flag copied and its own key list, so adding or removing keys on one does not change the
' other.
Namespace Data.Info
    ''' <summary>
    ''' トラック情報
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CTrackRequestItems

        Private myTrackTypePassword As Boolean
        ''' <summary>
        ''' Untyped ArrayList created eagerly so Copy can clone it; if a caller sets it to Nothing,
        ''' Copy throws.
        ''' </summary>
        Private myKeyList As New ArrayList

        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property TrackTypePassword() As Boolean
            Get
                Return myTrackTypePassword
            End Get
            Set(ByVal value As Boolean)
                myTrackTypePassword = value
            End Set
        End Property

        ''' <summary>
        ''' トラックキーリスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property KeyList() As ArrayList
            Get
                Return myKeyList
            End Get
            Set(ByVal value As ArrayList)
                myKeyList = value
            End Set
        End Property

        ''' <summary>
        ''' トラック情報をコピーします。
        ''' </summary>
        ''' <returns>コピーした結果</returns>
        ''' <remarks>
        ''' </remarks>
        Friend Function Copy() As CTrackRequestItems

            Dim cTrack As New CTrackRequestItems
            With cTrack
                .myTrackTypePassword = TrackTypePassword
                ' ArrayList.Clone is shallow: the new list holds the same element references, so
                ' mutable elements are still shared.
                .KeyList = CType(KeyList.Clone, ArrayList)
            End With
            Return cTrack

        End Function
    End Class
End Namespace
