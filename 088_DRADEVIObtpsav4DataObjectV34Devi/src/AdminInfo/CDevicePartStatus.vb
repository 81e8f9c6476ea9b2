' Gathers part status into one object, serialized in the XML namespace
' DataObjectV34.Device.AdminInfo. It holds three lists, for feed trays, output trays and toner,
' and five single objects: Adf, Platen, KeyDevice, Hdd and Rds. The constructor creates all eight
' children. Copy makes a deep copy by calling each child's Copy. The typed Equals compares the
' children in a fixed order through their own Equals and returns False at the first difference.
' Both rely on every child and the argument being non-Nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo.PartStatus

Namespace AdminInfo
    <System.Xml.Serialization.XmlType(NameSpace:="DataObjectV34.Device.AdminInfo")> _
    Public Class CDevicePartStatus

#Region "Variable declaration"
        ''' <summary>
        ''' feed tray status
        ''' </summary>
        Private myFeedTrayStatusList As CFeedTrayStatusList

        ''' <summary>
        ''' output tray status
        ''' </summary>
        Private myOutputTrayStatusList As COutputTrayStatusList

        ''' <summary>
        ''' adf status
        ''' </summary>
        Private myAdf As CAdfStatus

        ''' <summary>
        ''' platen status
        ''' </summary>
        Private myPlaten As CPlaten

        ''' <summary>
        ''' key device status
        ''' </summary>
        Private myKeyDevice As CKeyDevice

        ''' <summary>
        ''' hdd status
        ''' </summary>
        Private myHdd As CHdd

        ''' <summary>
        ''' toner status
        ''' </summary>
        Private myTonerStatusList As CTonerStatusList

        ''' <summary>
        ''' RDS status
        ''' </summary>
        Private myRds As CRds
#End Region

#Region "public property"
        ''' <summary>
        ''' property FeedTrayStatusList
        ''' </summary>
        Public Property FeedTrayStatusList() As CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal Value As CFeedTrayStatusList)
                myFeedTrayStatusList = Value
            End Set
        End Property

        ''' <summary>
        ''' property OutputTrayStatusList
        ''' </summary>
        Public Property OutputTrayStatusList() As COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal Value As COutputTrayStatusList)
                myOutputTrayStatusList = Value
            End Set
        End Property

        ''' <summary>
        ''' property Adf
        ''' </summary>
        Public Property Adf() As CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal Value As CAdfStatus)
                myAdf = Value
            End Set
        End Property

        ''' <summary>
        ''' property Platen
        ''' </summary>
        Public Property Platen() As CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As CPlaten)
                myPlaten = Value
            End Set
        End Property

        ''' <summary>
        ''' property KeyDevice
        ''' </summary>
        Public Property KeyDevice() As CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal Value As CKeyDevice)
                myKeyDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' property Hdd
        ''' </summary>
        Public Property Hdd() As CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As CHdd)
                myHdd = Value
            End Set
        End Property

        ''' <summary>
        ''' property TonerStatusList
        ''' </summary>
        Public Property TonerStatusList() As CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal Value As CTonerStatusList)
                myTonerStatusList = Value
            End Set
        End Property

        ''' <summary>
        ''' property Rds
        ''' </summary>
        Public Property Rds() As CRds
            Get
                Return myRds
            End Get
            Set(ByVal Value As CRds)
                myRds = Value
            End Set
        End Property
#End Region

#Region "constructor"
        ''' <summary>
        ''' 初期化
        ''' </summary>
        Sub New()
            ' All eight children are built here so that Copy and Equals can use them directly.
            ' Storing Nothing through a setter makes the next Copy or Equals raise
            ' NullReferenceException.
            myFeedTrayStatusList = New CFeedTrayStatusList
            myOutputTrayStatusList = New COutputTrayStatusList
            myAdf = New CAdfStatus
            myPlaten = New CPlaten
            myKeyDevice = New CKeyDevice
            myHdd = New CHdd
            myTonerStatusList = New CTonerStatusList
            myRds = New CRds
        End Sub
#End Region

#Region "public function"
        ''' <summary>
        ''' copy
        ''' </summary>
        Public Function Copy() As CDevicePartStatus

            Dim objInfo As CDevicePartStatus = Nothing
            ' The fresh children made by this constructor call are overwritten right away by
            ' copies of this instance's children.
            objInfo = New CDevicePartStatus
            With objInfo
                ' Each child is duplicated by its own Copy, so changing the copy's children never
                ' touches this instance.
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
                .Adf = Me.Adf.Copy
                .Platen = Me.Platen.Copy
                .KeyDevice = Me.KeyDevice.Copy
                .Hdd = Me.Hdd.Copy
                .TonerStatusList = Me.TonerStatusList.Copy
                .Rds = Me.Rds.Copy
            End With
            Copy = objInfo
        End Function

        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean

            ' This is Overloads, not Overrides, so only an argument typed CDevicePartStatus
            ' reaches this method, and Object.Equals(Object) still compares references. A Nothing
            ' argument raises NullReferenceException at the first member read.
            With objInfo
                ' Children are compared in declaration order, from the feed tray list through to
                ' Rds. The first mismatch returns False, and later children are not checked.
                If Not Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) Then Return False
                If Not Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) Then Return False
                If Not Me.Adf.Equals(.Adf) Then Return False
                If Not Me.Platen.Equals(.Platen) Then Return False
                If Not Me.KeyDevice.Equals(.KeyDevice) Then Return False
                If Not Me.Hdd.Equals(.Hdd) Then Return False
                If Not Me.TonerStatusList.Equals(.TonerStatusList) Then Return False
                If Not Me.Rds.Equals(.Rds) Then Return False
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
