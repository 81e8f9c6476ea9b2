' Bundles the status records of a device's parts into one XML-serializable object whose eight
' members are all created in the constructor. Copy and Equals handle the members in one fixed
' order, handing each member to its own Copy or Equals. The properties can be set publicly and
' neither method checks for Nothing, so both rely on every member still holding an object.
Imports System.Xml.Serialization
Namespace AdminInfo

    ''' <summary>
    ''' Holds one status record each for feed trays, output trays, Adf, Platen, KeyDevice, Hdd,
    ''' toner list and Rds. The XML namespace is fixed to DataObjectV64s.Device.AdminInfo, whatever
    ''' the VB namespace is.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV64s.Device.AdminInfo")> _
    Public Class CDevicePartStatus
        ''' <summary>
        ''' These fields get their objects only in New. Setting one to Nothing through its property
        ''' makes Copy and Equals throw.
        ''' </summary>
        Private myFeedTrayStatusList As PartStatus.CFeedTrayStatusList
        Private myOutputTrayStatusList As PartStatus.COutputTrayStatusList
        Private myAdf As PartStatus.CAdfStatus
        Private myPlaten As PartStatus.CPlaten
        Private myKeyDevice As PartStatus.CKeyDevice
        Private myHdd As PartStatus.CHdd
        Private myTonerStatusList As PartStatus.CTonerStatusList
        Private myRds As PartStatus.CRds

        ''' <summary>
        ''' XmlSerializer reads and writes each member through these public get/set properties, so
        ''' by default the property names become the XML element names. Renaming one changes the
        ''' XML.
        ''' </summary>
        Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.CFeedTrayStatusList)
                myFeedTrayStatusList = Value
            End Set
        End Property
        Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = Value
            End Set
        End Property
        Public Property Adf() As PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal Value As PartStatus.CAdfStatus)
                myAdf = Value
            End Set
        End Property
        Public Property Platen() As PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As PartStatus.CPlaten)
                myPlaten = Value
            End Set
        End Property
        Public Property KeyDevice() As PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal Value As PartStatus.CKeyDevice)
                myKeyDevice = Value
            End Set
        End Property
        Public Property Hdd() As PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As PartStatus.CHdd)
                myHdd = Value
            End Set
        End Property
        Public Property TonerStatusList() As PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal Value As PartStatus.CTonerStatusList)
                myTonerStatusList = Value
            End Set
        End Property
        Public Property Rds() As PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal Value As PartStatus.CRds)
                myRds = Value
            End Set
        End Property


        ''' <summary>
        ''' Every member is created here so that XmlSerializer, which needs this parameterless
        ''' constructor, and ordinary callers both start from part records instead of Nothing.
        ''' </summary>
        Public Sub New()
            myFeedTrayStatusList = New PartStatus.CFeedTrayStatusList
            myOutputTrayStatusList = New PartStatus.COutputTrayStatusList
            myAdf = New PartStatus.CAdfStatus
            myPlaten = New PartStatus.CPlaten
            myKeyDevice = New PartStatus.CKeyDevice
            myHdd = New PartStatus.CHdd
            myTonerStatusList = New PartStatus.CTonerStatusList
            myRds = New PartStatus.CRds
        End Sub

        Public Function Copy() As CDevicePartStatus
            ' The members made by the new instance's constructor are replaced one by one with
            ' copies from Me.
            Dim objInfo As New CDevicePartStatus
            With objInfo
                .FeedTrayStatusList = FeedTrayStatusList.Copy
                .OutputTrayStatusList = OutputTrayStatusList.Copy
                .Adf = Adf.Copy
                .Platen = Platen.Copy
                .KeyDevice = KeyDevice.Copy
                .Hdd = Hdd.Copy
                .TonerStatusList = TonerStatusList.Copy
                ' Rds is the last member. A member added to the class needs a line here, in New
                ' and in Equals, or copies keep only its empty default and comparisons ignore it.
                .Rds = Rds.Copy
            End With
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            ' objInfo must be non-Nothing, because the With block reads its members directly.
            ' Because this is an Overloads and not an Overrides, Object.Equals(Object) stays
            ' separate, and this comparison runs only for calls typed as CDevicePartStatus.
            With objInfo
                ' The comparison short-circuits: the first member whose Equals returns False ends
                ' the method.
                If Not FeedTrayStatusList.Equals(.FeedTrayStatusList) Then Return False
                If Not OutputTrayStatusList.Equals(.OutputTrayStatusList) Then Return False
                If Not Adf.Equals(.Adf) Then Return False
                If Not Platen.Equals(.Platen) Then Return False
                If Not KeyDevice.Equals(.KeyDevice) Then Return False
                If Not Hdd.Equals(.Hdd) Then Return False
                If Not TonerStatusList.Equals(.TonerStatusList) Then Return False
                If Not Rds.Equals(.Rds) Then Return False
            End With
            ' All eight members compared equal.
            Return True
        End Function


    End Class
End Namespace
