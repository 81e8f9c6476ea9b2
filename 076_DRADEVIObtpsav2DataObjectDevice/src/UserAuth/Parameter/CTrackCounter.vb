' Carries the counters read from a terminal for one track: an ID, a type that starts as "Private",
' four CTypeCounterCollection lists for total, copy, print and scan/fax counts, and one
' CSizeCounterCollection. Copy duplicates each list through its own Copy. Equals walks the same
' members in order and stops at the first mismatch. SetDefault replaces every list with a new
' empty instance rather than clearing it, so a list reference taken earlier keeps its old entries.
' The read-only TotalCounter, ColorCounter and BwCounter properties look up single values in the
' total list and are excluded from XML.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Track information read by a terminal
    ''' </summary>
    <System.Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.UserAuth.Parameter")> _
    Public Class CTrackCounter
        Private myTrackID As String = ""
        ''' <summary>
        ''' TrackID
        ''' </summary>
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal Value As String)
                Me.myTrackID = Value
            End Set
        End Property

        Private myTrackType As String = "Private"
        ''' <summary>
        ''' TrackType
        ''' </summary>
        Public Property TrackType() As String
            Get
                Return myTrackType
            End Get
            Set(ByVal Value As String)
                Me.myTrackType = Value
            End Set
        End Property

        ''' <summary>
        ''' The same type strings (for example "Bw") are used for total, copy and print counters, so
        ''' which list an entry sits in is what tells those counts apart.
        ''' </summary>
        Private myTotalCounterList As CTypeCounterCollection = New CTypeCounterCollection
        ''' <summary>
        ''' Total Counter
        ''' </summary>
        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return myTotalCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myTotalCounterList = Value
            End Set
        End Property

        Private myCopyCounterList As CTypeCounterCollection = New CTypeCounterCollection
        ''' <summary>
        ''' Copy Counter
        ''' </summary>
        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return myCopyCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myCopyCounterList = Value
            End Set
        End Property

        Private myPrintCounterList As CTypeCounterCollection = New CTypeCounterCollection
        ''' <summary>
        ''' Print Counter
        ''' </summary>
        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return myPrintCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myPrintCounterList = Value
            End Set
        End Property

        Private myScanFaxCounterList As CTypeCounterCollection = New CTypeCounterCollection
        ''' <summary>
        ''' ScanFax Counter
        ''' </summary>
        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return myScanFaxCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myScanFaxCounterList = Value
            End Set
        End Property

        Private myTotalSizeCounterList As CSizeCounterCollection = New CSizeCounterCollection
        ''' <summary>
        ''' Total Size Counter
        ''' </summary>
        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return myTotalSizeCounterList
            End Get
            Set(ByVal Value As CSizeCounterCollection)
                Me.myTotalSizeCounterList = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CTrackCounter
            'Instance
            Dim newObj As New CTrackCounter

            Dim work As CTrackCounter = newObj
            With work
                .TrackID = Me.TrackID
                .TrackType = Me.TrackType
                ' CTypeCounterCollection.Copy copies each CTypeCounter, so the new lists' entries
                ' can be changed without touching this instance. The size list relies on
                ' CSizeCounterCollection.Copy.
                .TotalCounterList = Me.TotalCounterList.Copy()
                .CopyCounterList = Me.CopyCounterList.Copy()
                .PrintCounterList = Me.PrintCounterList.Copy()
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy()
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy()

            End With
            work = Nothing

            Copy = newObj
        End Function

        ''' <summary>
        ''' Compare
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTrackCounter) As Boolean

            ' objInfo must be an instance. Lists are compared by position, so two lists holding
            ' the same counters in a different order are not equal: [Bw, Total] against [Total,
            ' Bw] gives False.
            Dim master As CTrackCounter = objInfo
            If Me.TrackID.Equals(master.TrackID) = False Then
                Equals = False
            ElseIf Me.TrackType.Equals(master.TrackType) = False Then
                Equals = False
            ElseIf Me.TotalCounterList.Equals(master.TotalCounterList) = False Then
                Equals = False
            ElseIf Me.CopyCounterList.Equals(master.CopyCounterList) = False Then
                Equals = False
            ElseIf Me.PrintCounterList.Equals(master.PrintCounterList) = False Then
                Equals = False
            ElseIf Me.ScanFaxCounterList.Equals(master.ScanFaxCounterList) = False Then
                Equals = False
            ElseIf Me.TotalSizeCounterList.Equals(master.TotalSizeCounterList) = False Then
                Equals = False
            Else
                master = Nothing
                Equals = True
            End If
        End Function


        ''' <summary>
        ''' Set Default Value
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            'Account
            myTrackID = ""
            ' Resets to "Private", the same value as the field initializer, so a reset object and
            ' a new one agree on TrackType.
            myTrackType = "Private"

            ' New instances are assigned instead of clearing the lists, so code still holding the
            ' old list objects does not see the reset.
            myTotalCounterList = New CTypeCounterCollection
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection

        End Sub

#Region " Reference method "

        ''' <summary>
        ''' Total Counter
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property TotalCounter() As String
            Get
                ' GetCounterValue returns "0" when no entry of type "Total" exists. A terminal
                ' that reported only {Bw: "12"} gives TotalCounter "0" and BwCounter "12", because
                ' no summing of Bw and color counts is done.
                Return myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_Total)
            End Get
        End Property

        ''' <summary>
        ''' Total Color
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property ColorCounter() As String
            Get
                ' Reads the FullColor entry of the total list, not of the copy or print list.
                Return myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_FullColor)
            End Get
        End Property

        ''' <summary>
        ''' Total Bw
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property BwCounter() As String
            Get
                ' Reads the Bw entry of the total list and falls back to "0" like the other two.
                Return myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_Bw)
            End Get
        End Property

#End Region
    End Class
End Namespace
