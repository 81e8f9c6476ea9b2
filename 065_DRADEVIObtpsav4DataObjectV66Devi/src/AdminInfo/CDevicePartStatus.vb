' Groups eight parts under one XML type in the namespace DataObjectV66.Device.AdminInfo: feed and
' output tray lists, Adf, Platen, KeyDevice, Hdd, a toner list and Rds. The constructor creates
' each part. Copy replaces every part of a new instance with that part's own Copy. Equals asks
' each part in turn and returns False at the first that differs. Copy and Equals follow the field
' declaration order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.PartStatus

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo")> _
    Public Class CDevicePartStatus

#Region "variables"

        ''' <summary>
        ''' All eight parts are created in the constructor. Copy, and Equals on this instance,
        ''' dereference them without a null check, so setting one to Nothing makes those calls throw
        ''' NullReferenceException.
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

#Region " Properties "

        Public Property FeedTrayStatusList() As CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(Value As CFeedTrayStatusList)
                myFeedTrayStatusList = Value
            End Set
        End Property

        Public Property OutputTrayStatusList() As COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(Value As COutputTrayStatusList)
                myOutputTrayStatusList = Value
            End Set
        End Property

        Public Property Adf() As CAdfStatus
            Get
                Return myAdf
            End Get
            Set(Value As CAdfStatus)
                myAdf = Value
            End Set
        End Property

        Public Property Platen() As CPlaten
            Get
                Return myPlaten
            End Get
            Set(Value As CPlaten)
                myPlaten = Value
            End Set
        End Property

        Public Property KeyDevice() As CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(Value As CKeyDevice)
                myKeyDevice = Value
            End Set
        End Property
        Public Property Hdd() As CHdd
            Get
                Return myHdd
            End Get
            Set(Value As CHdd)
                myHdd = Value
            End Set
        End Property

        Public Property TonerStatusList() As CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(Value As CTonerStatusList)
                myTonerStatusList = Value
            End Set
        End Property

        Public Property Rds() As CRds
            Get
                Return myRds
            End Get
            Set(Value As CRds)
                myRds = Value
            End Set
        End Property

#End Region

#Region "public function"

        ''' <summary>
        ''' Ensures no part is Nothing on a new instance. Copy relies on this only for its own
        ''' source object, since it then overwrites all eight parts.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            myFeedTrayStatusList = New CFeedTrayStatusList()
            myOutputTrayStatusList = New COutputTrayStatusList()
            myAdf = New CAdfStatus()
            myPlaten = New CPlaten()
            myKeyDevice = New CKeyDevice()
            myHdd = New CHdd()
            myTonerStatusList = New CTonerStatusList()
            myRds = New CRds()

        End Sub

        ''' <summary>
        ''' A part added to the class must also be added here, in the constructor and in Equals.
        ''' Otherwise a copy keeps the constructor's fresh part rather than this instance's data.
        ''' </summary>
        Public Function Copy() As CDevicePartStatus
            Dim objInfo As New CDevicePartStatus()
            With objInfo
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy()
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy()
                .Adf = Me.Adf.Copy()
                .Platen = Me.Platen.Copy()
                .KeyDevice = Me.KeyDevice.Copy()
                .Hdd = Me.Hdd.Copy()
                .TonerStatusList = Me.TonerStatusList.Copy()
                .Rds = Me.Rds.Copy()

            End With

            Return (objInfo)

        End Function

        ''' <summary>
        ''' Overloads Object.Equals for arguments typed CDevicePartStatus. A Nothing objInfo throws
        ''' rather than returning False. The result is True only when all eight part comparisons
        ''' pass, checked in declaration order.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus _
                                         ) As Boolean

            With objInfo
                If (Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) = False) Then
                    Return False
                End If
                If (Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) = False) Then
                    Return False
                End If
                If (Me.Adf.Equals(.Adf) = False) Then
                    Return False
                End If
                If (Me.Platen.Equals(.Platen) = False) Then
                    Return False
                End If
                If (Me.KeyDevice.Equals(.KeyDevice) = False) Then
                    Return False
                End If
                If (Me.Hdd.Equals(.Hdd) = False) Then
                    Return False
                End If
                If (Me.TonerStatusList.Equals(.TonerStatusList) = False) Then
                    Return False
                End If
                If (Me.Rds.Equals(.Rds) = False) Then
                    Return False
                End If


            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
