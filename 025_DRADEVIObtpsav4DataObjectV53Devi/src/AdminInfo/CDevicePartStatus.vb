' Gathers a device's part status into eight parts, each created when the instance is made. Three
' are status lists for feed trays, output trays and toner, and five are single objects: Adf,
' Platen, KeyDevice, Hdd and Rds. Copy fills a new instance with each part's own Copy. Equals asks
' each part's Equals in the same order and stops at the first part that differs. Serialization
' goes through the public properties, which hand back the stored objects themselves.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' CDevicePartStatus
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo")> _
    Public Class CDevicePartStatus

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myFeedTrayStatusList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CFeedTrayStatusList
        Public Property FeedTrayStatusList() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CFeedTrayStatusList)
                ' Stores the given reference as is, so the caller and this object then share the
                ' same list.
                myFeedTrayStatusList = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myOutputTrayStatusList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.COutputTrayStatusList
        Public Property OutputTrayStatusList() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myAdf As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CAdfStatus
        Public Property Adf() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CAdfStatus)
                myAdf = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myPlaten As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CPlaten
        Public Property Platen() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CPlaten)
                myPlaten = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myKeyDevice As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CKeyDevice
        Public Property KeyDevice() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CKeyDevice)
                myKeyDevice = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myHdd As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CHdd
        Public Property Hdd() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CHdd)
                myHdd = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myTonerStatusList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CTonerStatusList
        Public Property TonerStatusList() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CTonerStatusList)
                myTonerStatusList = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myRds As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CRds
        ''' <summary>
        ''' Like the other parts, the getter returns the stored object itself, so a caller that
        ''' changes it changes this instance.
        ''' </summary>
        Public Property Rds() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CRds)
                myRds = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDevicePartStatus
            'copy
            Dim myData As New CDevicePartStatus

            ' Each assignment replaces the fresh part made by the new instance's initializer with
            ' the object that part's own Copy returns. No part reference is carried over from this
            ' instance.
            With myData
                .FeedTrayStatusList = FeedTrayStatusList.Copy
                .OutputTrayStatusList = OutputTrayStatusList.Copy
                .Adf = Adf.Copy
                .Platen = Platen.Copy
                .KeyDevice = KeyDevice.Copy
                .Hdd = Hdd.Copy
                ' TonerStatusList is copied after the single objects, in the same order that
                ' Equals checks it.
                .TonerStatusList = TonerStatusList.Copy
                .Rds = Rds.Copy
            End With

            ' The result is a separate CDevicePartStatus whose parts can be reassigned without
            ' touching this instance.
            Return myData

        End Function

        ''' <summary>
        ''' 比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean

            ' Checks run in property order and end at the first mismatch, so later parts are not
            ' compared once an earlier one differs.
            With objInfo
                ' Each part is called on this side with the other side's part as the argument, so
                ' a Nothing on this side raises an exception. Passing Nothing as objInfo raises
                ' one at the first member access.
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
                If Not TonerStatusList.Equals(.TonerStatusList) Then
                    Return False
                End If
                ' Rds is checked last, so it affects the result only when the seven parts before
                ' it already match.
                If Not Rds.Equals(.Rds) Then
                    Return False
                End If
            End With

            ' Reached only when all eight parts report equal.
            Return True

        End Function

    End Class
End Namespace
