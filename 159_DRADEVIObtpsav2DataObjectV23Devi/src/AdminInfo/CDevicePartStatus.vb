' Collects the status of a device's parts in one XML-serializable object: feed tray, output tray
' and toner status lists, plus single objects for the Adf, Platen, KeyDevice, Hdd and Rds parts.
' All eight parts are created in the constructor, so a new or deserialized instance has none set
' to Nothing. Copy and Equals walk the eight parts in declaration order, copying each through its
' own Copy and comparing each through its own Equals until one differs. Adding a part means
' updating the field, property, constructor, Copy and Equals together; otherwise copies and
' comparisons leave it out.
Namespace AdminInfo
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminInfo")> _
Public Class CDevicePartStatus

    ''' <summary>
    ''' Fields hold references to their parts; setters store what they are given without copying, so
    ''' an assigned part stays shared with the caller until Copy is used.
    ''' </summary>
    Private myFeedTrayStatusList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CFeedTrayStatusList
    Private myOutputTrayStatusList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.COutputTrayStatusList
    Private myAdf As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CAdfStatus
    Private myPlaten As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CPlaten
    Private myKeyDevice As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CKeyDevice
    Private myHdd As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CHdd
    Private myTonerStatusList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CTonerStatusList
    Private myRds As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CRds

    Public Property FeedTrayStatusList() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CFeedTrayStatusList
        Get
            Return myFeedTrayStatusList
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CFeedTrayStatusList)
            myFeedTrayStatusList = value
        End Set
    End Property

    Public Property OutputTrayStatusList() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.COutputTrayStatusList
        Get
            Return myOutputTrayStatusList
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.COutputTrayStatusList)
            myOutputTrayStatusList = value
        End Set
    End Property

    Public Property Adf() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CAdfStatus
        Get
            Return myAdf
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CAdfStatus)
            myAdf = value
        End Set
    End Property

    Public Property Platen() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CPlaten
        Get
            Return myPlaten
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CPlaten)
            myPlaten = value
        End Set
    End Property

    Public Property KeyDevice() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CKeyDevice
        Get
            Return myKeyDevice
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CKeyDevice)
            myKeyDevice = value
        End Set
    End Property

    Public Property Hdd() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CHdd
        Get
            Return myHdd
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CHdd)
            myHdd = value
        End Set
    End Property

    Public Property TonerStatusList() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CTonerStatusList
        Get
            Return myTonerStatusList
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CTonerStatusList)
            myTonerStatusList = value
        End Set
    End Property

    Public Property Rds() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CRds
        Get
            Return myRds
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CRds)
            myRds = value
        End Set
    End Property

    ''' <summary>
    ''' Building every part here is what lets Copy and Equals call into the parts without Nothing
    ''' checks; XmlSerializer uses this constructor too, so parts missing from the XML remain as
    ''' these fresh instances.
    ''' </summary>
    Public Sub New()
        myFeedTrayStatusList = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CFeedTrayStatusList()
        myOutputTrayStatusList = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.COutputTrayStatusList()
        myAdf = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CAdfStatus()
        myPlaten = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CPlaten()
        myKeyDevice = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CKeyDevice()
        myHdd = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CHdd()
        myTonerStatusList = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CTonerStatusList()
        myRds = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.PartStatus.CRds()
    End Sub

    ''' <summary>
    ''' Deep copy by delegation: the new instance's default parts are replaced with copies of this
    ''' instance's parts, so later edits to either object's trays, toner list or other parts do not
    ''' reach the other. How deep each part's copy goes is set by that part's own Copy.
    ''' </summary>
    Public Function Copy() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.CDevicePartStatus
        Dim objNewInfo As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.CDevicePartStatus
        With objNewInfo
            .FeedTrayStatusList = Me.FeedTrayStatusList.Copy()
            .OutputTrayStatusList = Me.OutputTrayStatusList.Copy()
            .Adf = Me.Adf.Copy()
            .Platen = Me.Platen.Copy()
            .KeyDevice = Me.KeyDevice.Copy()
            .Hdd = Me.Hdd.Copy()
            .TonerStatusList = Me.TonerStatusList.Copy()
            .Rds = Me.Rds.Copy()
        End With
        Return objNewInfo
    End Function

    ''' <summary>
    ''' Short-circuit comparison in declaration order: a difference in FeedTrayStatusList returns
    ''' False before the other seven parts are examined, and True is reached only when all eight
    ''' match. objInfo and this object's parts must be non-Nothing; whether a part accepts a Nothing
    ''' argument depends on that part's own Equals.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.CDevicePartStatus) As Boolean
        With objInfo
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
End Class
End Namespace
