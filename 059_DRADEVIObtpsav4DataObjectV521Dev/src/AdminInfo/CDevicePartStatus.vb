' Gathers a device's part status into one XML-serializable object under the
' DataObjectV521.Device.AdminInfo namespace: the feed and output tray status lists, Adf, Platen,
' KeyDevice, Hdd, the toner status list and Rds. Every part is created with the object, so a new
' instance is complete before loading. Copy makes a deep duplicate by calling each part's Copy.
' Equals checks the eight parts in declaration order and returns False at the first one that
' differs.
Option Strict On
Option Explicit On

Namespace AdminInfo

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo")> Public Class CDevicePartStatus

#Region "Properties"

        ''' <summary>
        ''' Each part field is initialized here because Copy and Equals call straight into every
        ''' part, so both require every part to be set.
        ''' </summary>
        Private myFeedTrayStatusList As PartStatus.CFeedTrayStatusList = New PartStatus.CFeedTrayStatusList()
        Public Property [FeedTrayStatusList]() As PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.CFeedTrayStatusList)
                myFeedTrayStatusList = Value
            End Set
        End Property

        Private myOutputTrayStatusList As PartStatus.COutputTrayStatusList = New PartStatus.COutputTrayStatusList()
        Public Property [OutputTrayStatusList]() As PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = Value
            End Set
        End Property

        ''' <summary>
        ''' This is a single status object rather than a list, copied and compared through its own
        ''' Copy and Equals like the lists.
        ''' </summary>
        Private myAdf As PartStatus.CAdfStatus = New PartStatus.CAdfStatus()
        Public Property [Adf]() As PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal Value As PartStatus.CAdfStatus)
                myAdf = Value
            End Set
        End Property

        Private myPlaten As PartStatus.CPlaten = New PartStatus.CPlaten()
        Public Property [Platen]() As PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As PartStatus.CPlaten)
                myPlaten = Value
            End Set
        End Property

        Private myKeyDevice As PartStatus.CKeyDevice = New PartStatus.CKeyDevice()
        Public Property [KeyDevice]() As PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal Value As PartStatus.CKeyDevice)
                myKeyDevice = Value
            End Set
        End Property

        Private myHdd As PartStatus.CHdd = New PartStatus.CHdd()
        Public Property [Hdd]() As PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As PartStatus.CHdd)
                myHdd = Value
            End Set
        End Property

        Private myTonerStatusList As PartStatus.CTonerStatusList = New PartStatus.CTonerStatusList()
        Public Property [TonerStatusList]() As PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal Value As PartStatus.CTonerStatusList)
                myTonerStatusList = Value
            End Set
        End Property

        ''' <summary>
        ''' Rds is the last part in both Copy and Equals. A new part added here needs a line in each
        ''' of them, or copies and comparisons will ignore it.
        ''' </summary>
        Private myRds As PartStatus.CRds = New PartStatus.CRds()
        ''' <summary>
        ''' Rds
        ''' </summary>
        Public Property [Rds]() As PartStatus.CRds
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
        ''' Copy
        ''' </summary>
        Public Function Copy() As CDevicePartStatus
            ' Starts with its own default parts, each then replaced by a copy of the matching part
            ' here, so the result shares no part with this instance.
            Dim retInfo As CDevicePartStatus = New CDevicePartStatus()

            With retInfo
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy()
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy()
                .Adf = Me.Adf.Copy()
                .Platen = Me.Platen.Copy()
                .KeyDevice = Me.KeyDevice.Copy()
                .Hdd = Me.Hdd.Copy()
                .TonerStatusList = Me.TonerStatusList.Copy()
                .Rds = Me.Rds.Copy()

            End With

            Return retInfo
        End Function

        ''' <summary>
        ''' The argument must not be Nothing, as its FeedTrayStatusList is read first. The order of
        ''' checks only decides which part is read first; the result is True only when all eight
        ''' parts report equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean

            With objInfo
                ' Each list decides for itself how it compares elements; this class only passes
                ' along its answer.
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

                If Not Me.Rds.Equals(.Rds) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
