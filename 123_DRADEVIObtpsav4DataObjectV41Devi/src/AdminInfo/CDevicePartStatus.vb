' Groups the status of a device's parts into eight members, serialized under the AdminInfo XML
' namespace: feed and output tray lists, Adf, Platen, KeyDevice, Hdd, a toner list and Rds. The
' constructor fills every member with a new object. Copy builds an independent instance from each
' member's own Copy. Equals compares the members one after another and returns False at the first
' mismatch. Copy and Equals call into every member, so none may be Nothing when they run.
Imports System.Xml.Serialization
Namespace AdminInfo
    '
    ' DevicePartStatusオブジェクト
    '
    <XmlType(Namespace:="DataObjectV41.Device.AdminInfo")> _
    Public Class CDevicePartStatus
        ''' <summary>
        ''' The setters store the given reference as is, with no copy and no Nothing check, so an
        ''' object assigned here stays shared with whoever else holds it until Copy is used.
        ''' </summary>
        Private myFeedTrayStatusList As PartStatus.CFeedTrayStatusList
        Private myOutputTrayStatusList As PartStatus.COutputTrayStatusList
        Private myAdf As PartStatus.CAdfStatus
        Private myPlaten As PartStatus.CPlaten
        Private myKeyDevice As PartStatus.CKeyDevice
        Private myHdd As PartStatus.CHdd
        Private myTonerStatusList As PartStatus.CTonerStatusList
        Private myRds As PartStatus.CRds

        Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal value As PartStatus.CFeedTrayStatusList)
                myFeedTrayStatusList = value
            End Set
        End Property
        Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = value
            End Set
        End Property
        Public Property Adf() As PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal value As PartStatus.CAdfStatus)
                myAdf = value
            End Set
        End Property
        Public Property Platen() As PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal value As PartStatus.CPlaten)
                myPlaten = value
            End Set
        End Property
        Public Property KeyDevice() As PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal value As PartStatus.CKeyDevice)
                myKeyDevice = value
            End Set
        End Property
        Public Property Hdd() As PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As PartStatus.CHdd)
                myHdd = value
            End Set
        End Property
        Public Property TonerStatusList() As PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal value As PartStatus.CTonerStatusList)
                myTonerStatusList = value
            End Set
        End Property
        Public Property Rds() As PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal value As PartStatus.CRds)
                myRds = value
            End Set
        End Property

        Public Sub New()
            ' Every member starts as a fresh object, so a new instance can be copied or compared
            ' at once.
            myFeedTrayStatusList = New PartStatus.CFeedTrayStatusList
            myOutputTrayStatusList = New PartStatus.COutputTrayStatusList
            myAdf = New PartStatus.CAdfStatus
            myPlaten = New PartStatus.CPlaten
            myKeyDevice = New PartStatus.CKeyDevice
            myHdd = New PartStatus.CHdd
            myTonerStatusList = New PartStatus.CTonerStatusList
            myRds = New PartStatus.CRds
        End Sub

        ''' <summary>
        ''' オブジェクト間COPY
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>コピー先ｵﾌﾞｼﾞｪｸﾄ生成</remarks>
        Public Function Copy() As CDevicePartStatus
            Dim objInfo As New CDevicePartStatus
            With objInfo
                ' Member order matches the fields. Each member is copied by its own Copy, so
                ' nested lists and objects are not shared with the source.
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
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True/False:一致/不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            With objInfo
                ' Checked in field order, feed trays first and Rds last. objInfo must be
                ' non-Nothing, and the first member whose Equals returns False ends the
                ' comparison.
                If Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) = False Then
                    Return False
                End If
                If Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) = False Then
                    Return False
                End If
                If Me.Adf.Equals(.Adf) = False Then
                    Return False
                End If
                If Me.Platen.Equals(.Platen) = False Then
                    Return False
                End If
                If Me.KeyDevice.Equals(.KeyDevice) = False Then
                    Return False
                End If
                If Me.Hdd.Equals(.Hdd) = False Then
                    Return False
                End If
                If Me.TonerStatusList.Equals(.TonerStatusList) = False Then
                    Return False
                End If
                If Me.Rds.Equals(.Rds) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
