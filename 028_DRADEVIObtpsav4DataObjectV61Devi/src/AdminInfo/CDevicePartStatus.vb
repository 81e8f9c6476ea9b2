' Groups the status of a device's parts into eight members: feed trays, output trays, ADF, platen,
' key device, HDD, toner list and Rds. Each member is its own object behind a plain property. The
' constructor creates all eight, Copy fills a new instance with each member's own Copy, and Equals
' compares the members in declaration order and stops at the first difference. The XmlType
' attribute places the type in the DataObjectV61.Device.AdminInfo XML namespace.
Option Explicit On 
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.PartStatus
Namespace AdminInfo

    ''' <summary>
    ''' 装置情報 操作部および各部状態クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV61.Device.AdminInfo")> _
   Public Class CDevicePartStatus
#Region "Member"
        ''' <summary>
        ''' Each member is created in New, and Copy and Equals use them without checking for
        ''' Nothing. Replacing one with Nothing through its property makes both methods throw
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

#Region "Property"
        Public Property FeedTrayStatusList() As CFeedTrayStatusList
            Set(ByVal value As CFeedTrayStatusList)
                myFeedTrayStatusList = value
            End Set
            Get
                Return myFeedTrayStatusList
            End Get
        End Property
        Public Property OutputTrayStatusList() As COutputTrayStatusList
            Set(ByVal value As COutputTrayStatusList)
                myOutputTrayStatusList = value
            End Set
            Get
                Return myOutputTrayStatusList
            End Get
        End Property
        Public Property Adf() As CAdfStatus
            Set(ByVal value As CAdfStatus)
                myAdf = value
            End Set
            Get
                Return myAdf
            End Get
        End Property
        Public Property Platen() As CPlaten
            Set(ByVal value As CPlaten)
                myPlaten = value
            End Set
            Get
                Return myPlaten
            End Get
        End Property
        Public Property KeyDevice() As CKeyDevice
            Set(ByVal value As CKeyDevice)
                myKeyDevice = value
            End Set
            Get
                Return myKeyDevice
            End Get
        End Property
        Public Property Hdd() As CHdd
            Set(ByVal value As CHdd)
                myHdd = value
            End Set
            Get
                Return myHdd
            End Get
        End Property
        Public Property TonerStatusList() As CTonerStatusList
            Set(ByVal value As CTonerStatusList)
                myTonerStatusList = value
            End Set
            Get
                Return myTonerStatusList
            End Get
        End Property
        Public Property Rds() As CRds
            Set(ByVal value As CRds)
                myRds = value
            End Set
            Get
                Return myRds
            End Get
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myFeedTrayStatusList = New CFeedTrayStatusList
            myOutputTrayStatusList = New COutputTrayStatusList
            myAdf = New CAdfStatus
            myPlaten = New CPlaten
            myKeyDevice = New CKeyDevice
            myHdd = New CHdd
            myTonerStatusList = New CTonerStatusList
            myRds = New CRds
        End Sub

        ''' <summary>
        ''' クラスの内容をコピーして別インスタンスを返します
        ''' </summary>
        ''' <returns>クラスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDevicePartStatus
            ' The parts New allocates here are discarded at once and replaced by the Copy results
            ' of Me's parts, so the new instance shares no part object with Me.
            Dim cpy As CDevicePartStatus = New CDevicePartStatus

            With cpy
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
                .Adf = Me.Adf.Copy
                .Platen = Me.Platen.Copy
                .KeyDevice = Me.KeyDevice.Copy
                .Hdd = Me.Hdd.Copy
                .TonerStatusList = Me.TonerStatusList.Copy
                .Rds = Me.Rds.Copy
            End With
            Return cpy
        End Function

        ''' <summary>
        ''' クラスの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>True:内容が同じ場合/False:内容が異なる場合</returns>
        ''' <remarks>項目が一つでも異なる場合、Falseを返す</remarks>
        Public Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            ' objInfo must not be Nothing. Checks run in declaration order, feed trays first and
            ' Rds last, and each part's own Equals decides whether that part matches.
            If Me.FeedTrayStatusList.Equals(objInfo.FeedTrayStatusList) = False Then
                Return False
            End If
            If Me.OutputTrayStatusList.Equals(objInfo.OutputTrayStatusList) = False Then
                Return False
            End If
            If Me.Adf.Equals(objInfo.Adf) = False Then
                Return False
            End If
            If Me.Platen.Equals(objInfo.Platen) = False Then
                Return False
            End If
            If Me.KeyDevice.Equals(objInfo.KeyDevice) = False Then
                Return False
            End If
            If Me.Hdd.Equals(objInfo.Hdd) = False Then
                Return False
            End If
            If Me.TonerStatusList.Equals(objInfo.TonerStatusList) = False Then
                Return False
            End If
            If Me.Rds.Equals(objInfo.Rds) = False Then
                Return False
            End If
            ' Reached only after all eight parts compared equal.
            Return True
        End Function

#End Region


    End Class

End Namespace
