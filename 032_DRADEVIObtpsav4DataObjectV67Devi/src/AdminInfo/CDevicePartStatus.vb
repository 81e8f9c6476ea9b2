' Aggregates the status of a device's parts: the feed and output tray lists, the Adf, platen, key
' device, Hdd, toner status list and Rds. They are serialized in the
' DataObjectV67.Device.AdminInfo XML namespace. All eight sub-objects are created with the
' instance, and getters return those live objects rather than copies. Copy and Equals walk the
' eight members in the same fixed order, delegating to each member's own Copy and Equals.
Namespace AdminInfo

    ''' <summary>
    ''' PartStatus
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV67.Device.AdminInfo")> _
    Public Class CDevicePartStatus
#Region "fields"
        ''' <summary>
        ''' Created on every construction, including the instance made inside Copy and any made
        ''' during XML deserialization. The getters therefore start with non-null objects for Copy
        ''' and Equals to call into.
        ''' </summary>
        Private myFeedTrayStatusList As New PartStatus.CFeedTrayStatusList
        Private myOutputTrayStatusList As New PartStatus.COutputTrayStatusList
        Private myAdf As New PartStatus.CAdfStatus
        Private myPlaten As New PartStatus.CPlaten
        Private myKeyDevice As New PartStatus.CKeyDevice
        Private myHdd As New PartStatus.CHdd
        Private myTonerStatusList As New PartStatus.CTonerStatusList
        Private myRds As New PartStatus.CRds

#End Region

#Region "property"

        ''' <summary>
        ''' FeedTrayStatus
        ''' </summary>
        Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.CFeedTrayStatusList)
                ' Replaces the held object; earlier references to the old one no longer affect
                ' this instance. Copy and Equals call into every member, so each property needs a
                ' non-null object when they run.
                myFeedTrayStatusList = Value
            End Set
        End Property

        ''' <summary>
        ''' OutputTrayStatus
        ''' </summary>
        Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = Value
            End Set
        End Property

        ''' <summary>
        ''' 'Adf
        ''' </summary>
        Public Property Adf() As PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal Value As PartStatus.CAdfStatus)
                myAdf = Value
            End Set
        End Property

        ''' <summary>
        ''' Platen
        ''' </summary>
        Public Property Platen() As PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As PartStatus.CPlaten)
                myPlaten = Value
            End Set
        End Property

        ''' <summary>
        ''' 'KeyDevice
        ''' </summary>
        Public Property KeyDevice() As PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal Value As PartStatus.CKeyDevice)
                myKeyDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' 'Hdd
        ''' </summary>
        Public Property Hdd() As PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As PartStatus.CHdd)
                myHdd = Value
            End Set
        End Property

        ''' <summary>
        ''' TonerStatus
        ''' </summary>
        Public Property TonerStatusList() As PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal Value As PartStatus.CTonerStatusList)
                myTonerStatusList = Value
            End Set
        End Property

        ''' <summary>
        ''' Rds
        ''' </summary>
        Public Property Rds() As PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal Value As PartStatus.CRds)
                myRds = Value
            End Set
        End Property

#End Region

#Region "Methods"
        ''' <summary>
        ''' copy
        ''' </summary>
        Public Function Copy() As CDevicePartStatus
            ' Starts from a fresh instance whose default sub-objects are then replaced member by
            ' member.
            Dim CopydevicePartStatusObj As New CDevicePartStatus
            With CopydevicePartStatusObj
                ' Each member goes through its own Copy instead of reference assignment, in the
                ' same order that Equals uses below.
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
                .Adf = Me.Adf.Copy
                .Platen = Me.Platen.Copy
                .KeyDevice = Me.KeyDevice.Copy
                .Hdd = Me.Hdd.Copy
                .TonerStatusList = Me.TonerStatusList.Copy
                .Rds = Me.Rds.Copy
            End With
            Return CopydevicePartStatusObj
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            ' objInfo must not be Nothing, because every check reads one of its members.
            With objInfo
                ' Comparison stops at the first member that differs. For example, differing feed
                ' tray lists return False without examining the other seven members.
                If Not Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) Then
                    Return False
                End If
                If Not Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) Then
                    Return False
                End If
                If Not Me.Adf.Equals(.Adf) Then
                    Return False
                End If
                If Not Me.Platen.Equals(.Platen) Then
                    Return False
                End If
                If Not Me.KeyDevice.Equals(.KeyDevice) Then
                    Return False
                End If
                If Not Me.Hdd.Equals(.Hdd) Then
                    Return False
                End If
                If Not Me.TonerStatusList.Equals(.TonerStatusList) Then
                    Return False
                End If
                ' Rds is the last member. Passing this check means all eight compared equal.
                If Not Me.Rds.Equals(.Rds) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
