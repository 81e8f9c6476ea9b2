' Gathers the state of a device's parts into one object serialised in the XML namespace
' DataObjectV60.Device.AdminInfo: feed and output tray lists, Adf, Platen, KeyDevice, Hdd, a toner
' list and Rds. The eight members are created in the constructor rather than by field
' initializers. Copy builds a new instance and swaps in each member's own Copy. Equals compares
' members in declaration order and returns False at the first difference. The properties have no
' access keyword, so they are Public and all eight take part in XML serialisation.
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV60.Device.AdminInfo")> Public Class CDevicePartStatus
        ''' <summary>
        ''' This field has no initializer; the constructor gives it and the other seven members
        ''' their starting objects, which Copy and Equals rely on.
        ''' </summary>
        Private myFeedTrayStatusList As Device.AdminInfo.PartStatus.CFeedTrayStatusList
        Property FeedTrayStatusList() As Device.AdminInfo.PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal Value As Device.AdminInfo.PartStatus.CFeedTrayStatusList)
                myFeedTrayStatusList = Value
            End Set
        End Property

        Private myOutputTrayStatusList As Device.AdminInfo.PartStatus.COutputTrayStatusList
        Property OutputTrayStatusList() As Device.AdminInfo.PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal Value As Device.AdminInfo.PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = Value
            End Set
        End Property

        Private myAdf As Device.AdminInfo.PartStatus.CAdfStatus
        Property Adf() As Device.AdminInfo.PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal Value As Device.AdminInfo.PartStatus.CAdfStatus)
                myAdf = Value
            End Set
        End Property

        Private myPlaten As Device.AdminInfo.PartStatus.CPlaten
        Property Platen() As Device.AdminInfo.PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As Device.AdminInfo.PartStatus.CPlaten)
                myPlaten = Value
            End Set
        End Property

        Private myKeyDevice As Device.AdminInfo.PartStatus.CKeyDevice
        Property KeyDevice() As Device.AdminInfo.PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal Value As Device.AdminInfo.PartStatus.CKeyDevice)
                myKeyDevice = Value
            End Set
        End Property

        Private myHdd As Device.AdminInfo.PartStatus.CHdd
        Property Hdd() As Device.AdminInfo.PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As Device.AdminInfo.PartStatus.CHdd)
                myHdd = Value
            End Set
        End Property

        Private myTonerStatusList As Device.AdminInfo.PartStatus.CTonerStatusList
        Property TonerStatusList() As Device.AdminInfo.PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal Value As Device.AdminInfo.PartStatus.CTonerStatusList)
                myTonerStatusList = Value
            End Set
        End Property

        Private myRds As Device.AdminInfo.PartStatus.CRds
        Property Rds() As Device.AdminInfo.PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal Value As Device.AdminInfo.PartStatus.CRds)
                myRds = Value
            End Set
        End Property

        Public Sub New()
            ' Every member gets a new object here, so a fresh instance has none left as Nothing.
            ' The XML serialiser calls this constructor before setting properties, so a part
            ' missing from the XML keeps its empty object.
            myFeedTrayStatusList = New Device.AdminInfo.PartStatus.CFeedTrayStatusList
            myOutputTrayStatusList = New Device.AdminInfo.PartStatus.COutputTrayStatusList
            myAdf = New Device.AdminInfo.PartStatus.CAdfStatus
            myPlaten = New Device.AdminInfo.PartStatus.CPlaten
            myKeyDevice = New Device.AdminInfo.PartStatus.CKeyDevice
            myHdd = New Device.AdminInfo.PartStatus.CHdd
            myTonerStatusList = New Device.AdminInfo.PartStatus.CTonerStatusList
            myRds = New Device.AdminInfo.PartStatus.CRds
        End Sub

#Region "Utility"
        ' Simply copy the instance.
        Public Function Copy() As CDevicePartStatus
            ' The constructor's eight new members are immediately replaced by the copies assigned
            ' below.
            Dim objInfo As New CDevicePartStatus

            With objInfo
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
                .Adf = Me.Adf.Copy
                .Platen = Me.Platen.Copy
                .KeyDevice = Me.KeyDevice.Copy
                .Hdd = Me.Hdd.Copy
                .TonerStatusList = Me.TonerStatusList.Copy
                .Rds = Me.Rds.Copy
            End With

            Return objInfo
        End Function

        ' Check the equality of the instance.
        Public Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            ' objInfo must not be Nothing. Each member's own Equals decides what equality means
            ' for it, and the first False ends the check.
            With objInfo
                If Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) = False Then Return False
                If Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) = False Then Return False
                If Me.Adf.Equals(.Adf) = False Then Return False
                If Me.Platen.Equals(.Platen) = False Then Return False
                If Me.KeyDevice.Equals(.KeyDevice) = False Then Return False
                If Me.Hdd.Equals(.Hdd) = False Then Return False
                If Me.TonerStatusList.Equals(.TonerStatusList) = False Then Return False
                If Me.Rds.Equals(.Rds) = False Then Return False
            End With

            Return True          ' agree
        End Function

#End Region

    End Class
End Namespace
