' Holds the counters of one track: its ID and type as text, four type-counter collections for
' totals, copying, printing and scanning/fax, and one size-counter collection for totals. All
' seven members start set, so comparison finds objects rather than Nothing. Copy, Equals and
' SetDefault each walk the same seven members in the same order. The read-only totals at the end
' read selected entries from the total type-counter collection and are left out of the XML.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' トラックカウンター
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CTrackCounter
        '----------------------------------------------------------------------
        ' Member
        '----------------------------------------------------------------------
        ''' <summary>トラックID</summary>
        Private myTrackID As String = ""
        ''' <summary>トラック種別</summary>
        Private myTrackType As String = "Private"
        ''' <summary>タイプカウンター(合計)</summary>
        Private myTotalCounterList As CTypeCounterCollection = New CTypeCounterCollection
        ''' <summary>タイプカウンター(コピー)</summary>
        Private myCopyCounterList As CTypeCounterCollection = New CTypeCounterCollection
        ''' <summary>タイプカウンター(プリント)</summary>
        Private myPrintCounterList As CTypeCounterCollection = New CTypeCounterCollection
        ''' <summary>タイプカウンター(ｽｷｬﾝ/Fax)</summary>
        Private myScanFaxCounterList As CTypeCounterCollection = New CTypeCounterCollection
        ''' <summary>サイズカウンター(合計)</summary>
        Private myTotalSizeCounterList As CSizeCounterCollection = New CSizeCounterCollection

        '----------------------------------------------------------------------
        ' Property
        '----------------------------------------------------------------------
        Public Property TrackID() As String
            Get
                Return Me.myTrackID
            End Get
            Set(ByVal value As String)
                Me.myTrackID = value
            End Set
        End Property
        Public Property TrackType() As String
            Get
                Return Me.myTrackType
            End Get
            Set(ByVal value As String)
                Me.myTrackType = value
            End Set
        End Property
        ''' <summary>
        ''' The setter stores the given reference, so a caller that assigns a collection shares it
        ''' with this object. A Nothing collection makes Copy, Equals and the counter properties
        ''' throw NullReferenceException.
        ''' </summary>
        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return Me.myTotalCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                Me.myTotalCounterList = value
            End Set
        End Property
        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return Me.myCopyCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                Me.myCopyCounterList = value
            End Set
        End Property
        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return Me.myPrintCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                Me.myPrintCounterList = value
            End Set
        End Property
        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return Me.myScanFaxCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                Me.myScanFaxCounterList = value
            End Set
        End Property
        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return Me.myTotalSizeCounterList
            End Get
            Set(ByVal value As CSizeCounterCollection)
                Me.myTotalSizeCounterList = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------
        ' Method
        '--------------------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CTrackCounter
            ' The track ID and type are immutable strings and can be shared. Each collection is
            ' given whatever that collection's own Copy returns, rather than the original
            ' reference.
            Dim ret As New CTrackCounter
            With ret
                .TrackID = Me.TrackID
                .TrackType = Me.TrackType
                .TotalCounterList = Me.TotalCounterList.Copy()
                .CopyCounterList = Me.CopyCounterList.Copy()
                .PrintCounterList = Me.PrintCounterList.Copy()
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy()
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy()
            End With
            Return ret
        End Function
        ''' <summary>
        ''' オブジェクトのコンテンツが同一かどうか比較します。
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CTrackCounter) As Boolean
            ' Compares ID and type ordinally and case-sensitively, then each collection through
            ' its own Equals, in the same order as Copy, returning False at the first difference.
            ' A Nothing argument or member raises NullReferenceException.
            With objInfo
                If Not Me.TrackID.Equals(.TrackID) Then Return False  'トラックID
                If Not Me.TrackType.Equals(.TrackType) Then Return False  'トラック種別
                If Not Me.TotalCounterList.Equals(.TotalCounterList) Then Return False   'タイプカウンター(合計)
                If Not Me.CopyCounterList.Equals(.CopyCounterList) Then Return False   'タイプカウンター(コピー)
                If Not Me.PrintCounterList.Equals(.PrintCounterList) Then Return False   'タイプカウンター(プリント)
                If Not Me.ScanFaxCounterList.Equals(.ScanFaxCounterList) Then Return False   'タイプカウンター(ｽｷｬﾝ/Fax)
                If Not Me.TotalSizeCounterList.Equals(.TotalSizeCounterList) Then Return False   'サイズカウンター(合計)
            End With
            Return True
        End Function
        ''' <summary>
        ''' デフォルト値を設定します。
        ''' </summary>
        Public Sub SetDefault()
            ' CTrackSetting.SetDefault resets its parts in place, but this method replaces every
            ' collection with a newly constructed instance. References to the old collections held
            ' elsewhere therefore keep their contents and are no longer linked to this object.
            Me.myTrackID = ""                               'トラックID
            Me.myTrackType = "Private"                      'トラック種別
            Me.myTotalCounterList = New CTypeCounterCollection   'タイプカウンター(合計)
            Me.myCopyCounterList = New CTypeCounterCollection    'タイプカウンター(コピー)
            Me.myPrintCounterList = New CTypeCounterCollection   'タイプカウンター(プリント)
            Me.myScanFaxCounterList = New CTypeCounterCollection 'タイプカウンター(ｽｷｬﾝ/Fax)
            Me.myTotalSizeCounterList = New CSizeCounterCollection   'サイズカウンター(合計)
        End Sub
        '--------------------------------------------------------------------------------------------------------------
        '   追加
        '--------------------------------------------------------------------------------------------------------------
        ''' <summary>総カウンター</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property TotalCounter() As String
            Get
                ' Passes "Total" to GetCounterValue of the total type-counter collection and
                ' returns that text as given. Being read-only and XmlIgnore, it is neither written
                ' to nor read from XML.
                Return myTotalCounterList.GetCounterValue("Total")
            End Get
        End Property
        ''' <summary>カラー合計</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property ColorCounter() As String
            Get
                ' Same lookup on the total collection, with "FullColor".
                Return myTotalCounterList.GetCounterValue("FullColor")
            End Get
        End Property
        ''' <summary>BW合計</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property BwCounter() As String
            Get
                ' Same lookup with "Bw", on the total collection rather than the copy, print or
                ' scan/fax collections.
                Return myTotalCounterList.GetCounterValue("Bw")
            End Get
        End Property
    End Class
End Namespace
