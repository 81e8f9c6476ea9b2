' Bundles the status of a device's parts into one XML-serializable object: feed trays, output
' trays, Adf, Platen, KeyDevice, Hdd, toners and Rds. Its constructor creates all eight parts.
' Copy and Equals handle exactly those eight in one fixed order by delegating to each part's own
' Copy and Equals. Adding a part means adding its field, property, constructor line, Copy line and
' Equals branch together; otherwise copies and comparisons pass over it without notice.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' Deviceノードchildren<Status>ノード　構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo")> _
    Public Class CDevicePartStatus
        Inherits Object


#Region "変数"

        ''' <summary>
        ''' One field per part; New fills all eight, and Copy and Equals read them without a Nothing
        ''' check.
        ''' </summary>
        Private myFeedTrayStatusList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CFeedTrayStatusList
        Private myOutputTrayStatusList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.COutputTrayStatusList
        Private myAdf As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CAdfStatus
        Private myPlaten As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CPlaten
        Private myKeyDevice As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CKeyDevice
        Private myHdd As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CHdd
        Private myTonerStatusList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CTonerStatusList
        Private myRds As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CRds

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' Like the other setters here, this stores the caller's reference directly, so later
        ''' changes made through either reference are seen by both.
        ''' </summary>
        Public Property FeedTrayStatusList() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CFeedTrayStatusList)
                myFeedTrayStatusList = Value
            End Set
        End Property

        Public Property OutputTrayStatusList() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = Value
            End Set
        End Property

        Public Property Adf() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CAdfStatus)
                myAdf = Value
            End Set
        End Property

        Public Property Platen() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CPlaten)
                myPlaten = Value
            End Set
        End Property

        Public Property KeyDevice() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CKeyDevice)
                myKeyDevice = Value
            End Set
        End Property

        Public Property Hdd() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CHdd)
                myHdd = Value
            End Set
        End Property

        Public Property TonerStatusList() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CTonerStatusList)
                myTonerStatusList = Value
            End Set
        End Property

        Public Property Rds() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CRds)
                myRds = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Creating every part up front keeps Copy and Equals from meeting a Nothing part on a new
        ''' instance, and gives XmlSerializer the public parameterless constructor it requires.
        ''' </summary>
        Public Sub New()
            myFeedTrayStatusList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CFeedTrayStatusList
            myOutputTrayStatusList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.COutputTrayStatusList
            myAdf = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CAdfStatus
            myPlaten = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CPlaten
            myKeyDevice = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CKeyDevice
            myHdd = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CHdd
            myTonerStatusList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CTonerStatusList
            myRds = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.PartStatus.CRds
        End Sub

#Region "IEqualable/IClone"

        ''' <summary>
        ''' Returns a new CDevicePartStatus whose constructor-made parts are replaced by the results
        ''' of calling Copy on each part of Me; the instances made by the new object's constructor
        ''' are discarded.
        ''' </summary>
        Public Function Copy() As CDevicePartStatus
            Dim objInfo As New CDevicePartStatus

            With objInfo
                ' Copy is called on Me's parts, so any part set to Nothing raises
                ' NullReferenceException before the new object is returned.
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

        ''' <summary>
        ''' Aliases the argument and checks the eight parts in the same order as Copy, returning
        ''' False at the first part whose Equals reports a difference. A Nothing argument is not
        ''' tested for, so the first member access inside With throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            Dim objInfoDst As CDevicePartStatus = objInfo
            With objInfoDst
                ' Each part's Equals is called with Me's part as receiver and the other object's
                ' part as argument, so the outcome for a Nothing part on the other side is decided
                ' by that part type's Equals.
                If Not Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) Then
                    Return False
                ElseIf Not Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) Then
                    Return False
                ElseIf Not Me.Adf.Equals(.Adf) Then
                    Return False
                ElseIf Not Me.Platen.Equals(.Platen) Then
                    Return False
                ElseIf Not Me.KeyDevice.Equals(.KeyDevice) Then
                    Return False
                ElseIf Not Me.Hdd.Equals(.Hdd) Then
                    Return False
                ElseIf Not Me.TonerStatusList.Equals(.TonerStatusList) Then
                    Return False
                ElseIf Not Me.Rds.Equals(.Rds) Then
                    Return False
                End If
            End With

            ' Reached only when all eight parts matched.
            Return True
        End Function


#End Region


    End Class

End Namespace
