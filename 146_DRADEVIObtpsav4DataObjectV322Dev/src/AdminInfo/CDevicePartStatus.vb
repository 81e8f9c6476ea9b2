' Gathers the status of a device's parts: feed and output tray status lists, Adf, Platen,
' KeyDevice, Hdd, a toner status list and Rds, serialized in the AdminInfo XML namespace. The
' constructor creates an empty instance of all eight parts. Copy and Equals walk the same eight in
' declaration order and hand each to its own Copy or Equals, and neither checks for Nothing, so
' every part must stay assigned.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.PartStatus

Namespace AdminInfo
<XmlType(Namespace:="DataObjectV322.Device.AdminInfo")> _
Public Class CDevicePartStatus

#Region "Member"
    ''' <summary>
    ''' The two tray lists and the toner list are collection types; the other five fields each hold
    ''' a single part object.
    ''' </summary>
    Private myFeedTrayStatusList As CFeedTrayStatusList
    Private myOutputTrayStatusList As COutputTrayStatusList
    Private myAdf As CAdfStatus
    Private myPlaten As CPlaten
    Private myKeyDevice As CKeyDevice
    Private myHdd As CHdd
    Private myTonerStatusList As CTonerStatusList
    Private myRds As CRds

#End Region

    ''' <summary>
    ''' Every part starts as a fresh empty object so that a newly built instance can be copied or
    ''' compared at once.
    ''' </summary>
    Public Sub New()
        myFeedTrayStatusList = New CFeedTrayStatusList()
        myOutputTrayStatusList = New COutputTrayStatusList()
        myAdf = New CAdfStatus()
        myPlaten = New CPlaten()
        myKeyDevice = New CKeyDevice()
        myHdd = New CHdd()
        myTonerStatusList = New CTonerStatusList()
        myRds = New CRds()
    End Sub

#Region "Property"

    Public Property FeedTrayStatusList() As CFeedTrayStatusList
        Get
            Return myFeedTrayStatusList
        End Get
        Set(ByVal Value As CFeedTrayStatusList)
            myFeedTrayStatusList = Value
        End Set
    End Property

    Public Property OutputTrayStatusList() As COutputTrayStatusList
        Get
            Return myOutputTrayStatusList
        End Get
        Set(ByVal Value As COutputTrayStatusList)
            myOutputTrayStatusList = Value
        End Set
    End Property

    Public Property Adf() As CAdfStatus
        Get
            Return myAdf
        End Get
        Set(ByVal Value As CAdfStatus)
            myAdf = Value
        End Set
    End Property

    Public Property Platen() As CPlaten
        Get
            Return myPlaten
        End Get
        Set(ByVal Value As CPlaten)
            myPlaten = Value
        End Set
    End Property

    Public Property KeyDevice() As CKeyDevice
        Get
            Return myKeyDevice
        End Get
        Set(ByVal Value As CKeyDevice)
            myKeyDevice = Value
        End Set
    End Property

    Public Property Hdd() As CHdd
        Get
            Return myHdd
        End Get
        Set(ByVal Value As CHdd)
            myHdd = Value
        End Set
    End Property

    Public Property TonerStatusList() As CTonerStatusList
        Get
            Return myTonerStatusList
        End Get
        Set(ByVal Value As CTonerStatusList)
            myTonerStatusList = Value
        End Set
    End Property

    Public Property Rds() As CRds
        Get
            Return myRds
        End Get
        Set(ByVal Value As CRds)
            myRds = Value
        End Set
    End Property
#End Region


    Public Function Copy() As CDevicePartStatus
        ' The constructor's empty parts in the result are immediately overwritten, one by one,
        ' with the values returned by each part's Copy.
        Dim obj As CDevicePartStatus = New CDevicePartStatus()
        With obj
            .FeedTrayStatusList = FeedTrayStatusList.Copy()
            .OutputTrayStatusList = OutputTrayStatusList.Copy()
            .Adf = Adf.Copy()
            .Platen = Platen.Copy()
            .KeyDevice = KeyDevice.Copy()
            .Hdd = Hdd.Copy()
            .TonerStatusList = TonerStatusList.Copy()
            .Rds = Rds.Copy()
        End With
        Return obj
    End Function

    ''' <summary>
    ''' Overloads keeps Object.Equals available beside this typed version; only callers holding a
    ''' CDevicePartStatus reach this comparison.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
        ' objInfo must not be Nothing, because every check reads one of its properties.
        With objInfo
            ' The tray lists are compared first; a difference there returns False before the
            ' single parts are looked at.
            If Not FeedTrayStatusList.Equals(.FeedTrayStatusList) Then
                Return False
            End If
            If Not OutputTrayStatusList.Equals(.OutputTrayStatusList) Then
                Return False
            End If
            If Not Adf.Equals(.Adf) Then
                Return False
            End If
            If Not Platen.Equals(.Platen) Then
                Return False
            End If
            If Not KeyDevice.Equals(.KeyDevice) Then
                Return False
            End If
            If Not Hdd.Equals(.Hdd) Then
                Return False
            End If
            ' The toner list is compared by its own Equals, which decides whether item order
            ' matters.
            If Not TonerStatusList.Equals(.TonerStatusList) Then
                Return False
            End If
            ' Rds is the last part checked; reaching Return True means all eight parts reported
            ' equal.
            If Not Rds.Equals(.Rds) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
