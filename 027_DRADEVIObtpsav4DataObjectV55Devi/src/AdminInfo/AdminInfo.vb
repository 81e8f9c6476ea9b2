Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' Comsumableのリスト用クラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits CollectionBase

        ''' <summary>
        ''' indexerの宣言
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As DataObjectV55.Device.AdminInfo.Comsumable.CConsumable
            Get
                ' List is the IList view that CollectionBase exposes over its inner store, and the
                ' cast back to CConsumable gives the indexer its typed result. An index outside 0
                ' to Count - 1 raises ArgumentOutOfRangeException.
                Return CType(List(index), DataObjectV55.Device.AdminInfo.Comsumable.CConsumable)
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.Comsumable.CConsumable)
                ' Writes go through the CollectionBase List view, so its validation hooks run, and
                ' the default OnValidate rejects a Nothing value with ArgumentNullException.
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Addメソッド
        ''' </summary>
        Public Function Add(ByVal value As DataObjectV55.Device.AdminInfo.Comsumable.CConsumable) As Integer
            ' Returns the index at which the item was appended, which is Count - 1 after the call;
            ' the first Add on an empty list returns 0.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOfメソッド
        ''' </summary>
        Public Function IndexOf(ByVal value As DataObjectV55.Device.AdminInfo.Comsumable.CConsumable) As Integer
            ' Lookup relies on the stored items' Object.Equals, and a value not in the list yields
            ' -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insertメソッド
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As DataObjectV55.Device.AdminInfo.Comsumable.CConsumable)
            ' index may range from 0 to Count: inserting at Count appends, and any later items
            ' shift up by one position.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removeメソッド
        ''' </summary>
        Public Sub Remove(ByVal value As DataObjectV55.Device.AdminInfo.Comsumable.CConsumable)
            ' Unlike a plain ArrayList, CollectionBase raises ArgumentException when the value is
            ' not found in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Containsメソッド
        ''' </summary>
        Public Function Contains(ByVal value As DataObjectV55.Device.AdminInfo.Comsumable.CConsumable) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As DataObjectV55.Device.AdminInfo.CConsumableList
            ' Each element is duplicated through its own Copy and added in the same order, so
            ' positions match the source; an empty list yields an empty copy.
            Dim copyClass As New DataObjectV55.Device.AdminInfo.CConsumableList
            For Index As Integer = 0 To Count - 1
                copyClass.Add(Item(Index).Copy())
            Next
            Return copyClass
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As DataObjectV55.Device.AdminInfo.CConsumableList) As Boolean
            ' A Nothing argument returns False instead of throwing, and lists of different length
            ' are unequal without any element being compared.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For Index As Integer = 0 To Count - 1
                ' Elements are compared by position, with the argument's element as the receiver:
                ' [A, B] against [B, A] returns False unless A and B equal each other. A Nothing
                ' element in objInfo raises NullReferenceException here.
                If objInfo.Item(Index).Equals(Item(Index)) = False Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' DeviceCounterInfoクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo

        ''' <summary>
        ''' TotalCounterInfoList用プライベート変数
        ''' </summary>
        Private myTotalCounterInfoList As New DataObjectV55.Device.AdminInfo.Counter.CTotalCounterInfoList

        ''' <summary>
        ''' CopyCounterInfoList用プライベート変数
        ''' </summary>
        Private myCopyCounterInfoList As New DataObjectV55.Device.AdminInfo.Counter.CCopyCounterInfoList

        ''' <summary>
        ''' PrintCounterInfoList用プライベート変数
        ''' </summary>
        Private myPrintCounterInfoList As New DataObjectV55.Device.AdminInfo.Counter.CPrintCounterInfoList

        ''' <summary>
        ''' ScanFaxCounterInfoList用プライベート変数
        ''' </summary>
        Private myScanFaxCounterInfoList As New DataObjectV55.Device.AdminInfo.Counter.CScanFaxCounterInfoList

        ''' <summary>
        ''' DetailCounterInfo用プライベート変数
        ''' </summary>
        Private myDetailCounterInfo As New DataObjectV55.Device.AdminInfo.Counter.CDetailCounterInfo
        ' [BMB.Network.EcoIndex] Upd Start (v1.60)
        Private myEcoIndex As New DataObjectV55.Device.AdminInfo.Counter.CEcoIndex
        ' [BMB.Network.EcoIndex] Upd End (v1.60)

        ''' <summary>
        ''' TotalCounterInfoListプロパティ
        ''' </summary>
        Public Property TotalCounterInfoList() As DataObjectV55.Device.AdminInfo.Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.Counter.CTotalCounterInfoList)
                ' The setter accepts any value, including Nothing; Copy and Equals both call into
                ' whatever list is stored.
                myTotalCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' CopyCounterInfoListプロパティ
        ''' </summary>
        Public Property CopyCounterInfoList() As DataObjectV55.Device.AdminInfo.Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' PrintCounterInfoListプロパティ
        ''' </summary>
        Public Property PrintCounterInfoList() As DataObjectV55.Device.AdminInfo.Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' ScanFaxCounterInfoListプロパティ
        ''' </summary>
        Public Property ScanFaxCounterInfoList() As DataObjectV55.Device.AdminInfo.Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' DetailCounterInfoプロパティ
        ''' </summary>
        Public Property DetailCounterInfo() As DataObjectV55.Device.AdminInfo.Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.Counter.CDetailCounterInfo)
                myDetailCounterInfo = value
            End Set
        End Property

        ' [BMB.Network.EcoIndex] Upd Start (v1.60)
        ''' <summary>
        ''' Ecoによる削減量プロパティ
        ''' </summary>
        Public Property EcoIndex() As DataObjectV55.Device.AdminInfo.Counter.CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.Counter.CEcoIndex)
                myEcoIndex = value
            End Set
        End Property
        ' [BMB.Network.EcoIndex] Upd End (v1.60)

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As DataObjectV55.Device.AdminInfo.CDeviceCounterInfo
            ' The new instance starts with its own sub-objects from the field initializers, and
            ' each of these is then replaced by the copy of the matching member of this instance.
            Dim copyClass As New DataObjectV55.Device.AdminInfo.CDeviceCounterInfo
            With copyClass
                ' Each Copy is called on the current property value, so a member that was set to
                ' Nothing raises NullReferenceException here.
                .TotalCounterInfoList = TotalCounterInfoList.Copy
                .CopyCounterInfoList = CopyCounterInfoList.Copy
                .PrintCounterInfoList = PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = DetailCounterInfo.Copy
                ' [BMB.Network.EcoIndex] Upd Start (v1.60)
                .EcoIndex = EcoIndex.Copy
                ' [BMB.Network.EcoIndex] Upd End (v1.60)
            End With
            Return copyClass
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As DataObjectV55.Device.AdminInfo.CDeviceCounterInfo) As Boolean
            ' objInfo must not be Nothing, because the first member access through With raises
            ' NullReferenceException; this differs from CConsumableList.Equals, which returns
            ' False for Nothing.
            With objInfo
                ' The six members are compared in declaration order, ending with EcoIndex, and the
                ' first mismatch returns False before later members are examined.
                If TotalCounterInfoList.Equals(.TotalCounterInfoList) = False Then Return False
                If CopyCounterInfoList.Equals(.CopyCounterInfoList) = False Then Return False
                If PrintCounterInfoList.Equals(.PrintCounterInfoList) = False Then Return False
                If ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) = False Then Return False
                If DetailCounterInfo.Equals(.DetailCounterInfo) = False Then Return False
                ' [BMB.Network.EcoIndex] Upd Start (v1.60)
                If EcoIndex.Equals(.EcoIndex) = False Then Return False
                ' [BMB.Network.EcoIndex] Upd End (v1.60)
                Return True
            End With
        End Function
    End Class

    ''' <summary>
    ''' DevicePartStatusクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo")> _
    Public Class CDevicePartStatus

        ''' <summary>
        ''' FeedTrayStatusList用プライベート変数
        ''' </summary>
        Private myFeedTrayStatusList As New DataObjectV55.Device.AdminInfo.PartStatus.CFeedTrayStatusList

        ''' <summary>
        ''' OutputTrayStatusList用プライベート変数
        ''' </summary>
        Private myOutputTrayStatusList As New DataObjectV55.Device.AdminInfo.PartStatus.COutputTrayStatusList

        ''' <summary>
        ''' Adf用プライベート変数
        ''' </summary>
        Private myAdf As New DataObjectV55.Device.AdminInfo.PartStatus.CAdfStatus

        ''' <summary>
        ''' Platen用プライベート変数
        ''' </summary>
        Private myPlaten As New DataObjectV55.Device.AdminInfo.PartStatus.CPlaten

        ''' <summary>
        ''' KeyDevice用プライベート変数
        ''' </summary>
        Private myKeyDevice As New DataObjectV55.Device.AdminInfo.PartStatus.CKeyDevice

        ''' <summary>
        ''' Hdd用プライベート変数
        ''' </summary>
        Private myHdd As New DataObjectV55.Device.AdminInfo.PartStatus.CHdd

        ''' <summary>
        ''' TonerStatusList用プライベート変数
        ''' </summary>
        Private myTonerStatusList As New DataObjectV55.Device.AdminInfo.PartStatus.CTonerStatusList

        ''' <summary>
        ''' Rds用プライベート変数
        ''' </summary>
        Private myRds As New DataObjectV55.Device.AdminInfo.PartStatus.CRds

        ''' <summary>
        ''' FeedTrayStatusListプロパティ
        ''' </summary>
        Public Property FeedTrayStatusList() As DataObjectV55.Device.AdminInfo.PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.PartStatus.CFeedTrayStatusList)
                ' The setter accepts any value, including Nothing; Copy and Equals call into each
                ' stored member without checking.
                myFeedTrayStatusList = value
            End Set
        End Property

        ''' <summary>
        ''' OutputTrayStatusListプロパティ
        ''' </summary>
        Public Property OutputTrayStatusList() As DataObjectV55.Device.AdminInfo.PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = value
            End Set
        End Property

        ''' <summary>
        ''' Adfプロパティ
        ''' </summary>
        Public Property Adf() As DataObjectV55.Device.AdminInfo.PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.PartStatus.CAdfStatus)
                myAdf = value
            End Set
        End Property

        ''' <summary>
        ''' Platenプロパティ
        ''' </summary>
        Public Property Platen() As DataObjectV55.Device.AdminInfo.PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.PartStatus.CPlaten)
                myPlaten = value
            End Set
        End Property

        ''' <summary>
        ''' KeyDeviceプロパティ
        ''' </summary>
        Public Property KeyDevice() As DataObjectV55.Device.AdminInfo.PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.PartStatus.CKeyDevice)
                myKeyDevice = value
            End Set
        End Property

        ''' <summary>
        ''' Hddプロパティ
        ''' </summary>
        Public Property Hdd() As DataObjectV55.Device.AdminInfo.PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.PartStatus.CHdd)
                myHdd = value
            End Set
        End Property

        ''' <summary>
        ''' TonerStatusListプロパティ
        ''' </summary>
        Public Property TonerStatusList() As DataObjectV55.Device.AdminInfo.PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.PartStatus.CTonerStatusList)
                myTonerStatusList = value
            End Set
        End Property

        ''' <summary>
        ''' Rdsプロパティ
        ''' </summary>
        Public Property Rds() As DataObjectV55.Device.AdminInfo.PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.PartStatus.CRds)
                myRds = value
            End Set
        End Property

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As DataObjectV55.Device.AdminInfo.CDevicePartStatus
            ' Builds the container, then replaces all eight members with their own Copy results:
            ' both tray lists, Adf, Platen, KeyDevice, Hdd, the toner list and Rds.
            Dim copyClass As New DataObjectV55.Device.AdminInfo.CDevicePartStatus
            With copyClass
                ' Every member is copied through its property getter, so a member that was
                ' assigned Nothing raises NullReferenceException at its line.
                .FeedTrayStatusList = FeedTrayStatusList.Copy
                .OutputTrayStatusList = OutputTrayStatusList.Copy
                .Adf = Adf.Copy
                .Platen = Platen.Copy
                .KeyDevice = KeyDevice.Copy
                .Hdd = Hdd.Copy
                .TonerStatusList = TonerStatusList.Copy
                .Rds = Rds.Copy
            End With
            Return copyClass
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As DataObjectV55.Device.AdminInfo.CDevicePartStatus) As Boolean
            ' The eight members are checked in declaration order; a Nothing objInfo, or a Nothing
            ' member on this side, raises NullReferenceException rather than returning False.
            With objInfo
                If FeedTrayStatusList.Equals(.FeedTrayStatusList) = False Then Return False
                If OutputTrayStatusList.Equals(.OutputTrayStatusList) = False Then Return False
                If Adf.Equals(.Adf) = False Then Return False
                If Platen.Equals(.Platen) = False Then Return False
                If KeyDevice.Equals(.KeyDevice) = False Then Return False
                If Hdd.Equals(.Hdd) = False Then Return False
                If TonerStatusList.Equals(.TonerStatusList) = False Then Return False
                ' Rds is compared last, so a mismatch there is found only after every earlier
                ' member has matched.
                If Rds.Equals(.Rds) = False Then Return False
                Return True
            End With
        End Function
    End Class

    ''' <summary>
    ''' DeviceStatusInfoクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo

        ''' <summary>
        ''' PrinterStatus用プライベート変数
        ''' </summary>
        Private myPrinterStatus As New DataObjectV55.Device.AdminInfo.Status.CPrinterStatus

        ''' <summary>
        ''' ScannerStatus用プライベート変数
        ''' </summary>
        Private myScannerStatus As New DataObjectV55.Device.AdminInfo.Status.CScannerStatus

        ''' <summary>
        ''' SystemStatus用プライベート変数
        ''' </summary>
        Private mySystemStatus As New DataObjectV55.Device.AdminInfo.Status.CSystemStatus

        ''' <summary>
        ''' PowerStatus用プライベート変数
        ''' </summary>
        Private myPowerStatus As New DataObjectV55.Device.AdminInfo.Status.CPowerStatus

        ''' <summary>
        ''' TemporaryRescue用プライベート変数
        ''' </summary>
        Private myTemporaryRescue As New DataObjectV55.Device.AdminInfo.Status.CTemporaryRescue

        ''' <summary>
        ''' PrinterStatusプロパティ
        ''' </summary>
        Public Property PrinterStatus() As DataObjectV55.Device.AdminInfo.Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.Status.CPrinterStatus)
                ' The setter accepts any value, including Nothing; Copy and Equals dereference
                ' each stored status without checking.
                myPrinterStatus = value
            End Set
        End Property

        ''' <summary>
        ''' ScannerStatusプロパティ
        ''' </summary>
        Public Property ScannerStatus() As DataObjectV55.Device.AdminInfo.Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.Status.CScannerStatus)
                myScannerStatus = value
            End Set
        End Property

        ''' <summary>
        ''' SystemStatusプロパティ
        ''' </summary>
        Public Property SystemStatus() As DataObjectV55.Device.AdminInfo.Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.Status.CSystemStatus)
                mySystemStatus = value
            End Set
        End Property

        ''' <summary>
        ''' PowerStatusプロパティ
        ''' </summary>
        Public Property PowerStatus() As DataObjectV55.Device.AdminInfo.Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.Status.CPowerStatus)
                myPowerStatus = value
            End Set
        End Property

        ''' <summary>
        ''' TemporaryRescueプロパティ
        ''' </summary>
        Public Property TemporaryRescue() As DataObjectV55.Device.AdminInfo.Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminInfo.Status.CTemporaryRescue)
                myTemporaryRescue = value
            End Set
        End Property

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As DataObjectV55.Device.AdminInfo.CDeviceStatusInfo
            ' The five status members (printer, scanner, system, power and temporary rescue) are
            ' each replaced by the result of their own Copy, following the same
            ' construct-then-replace order as the other composites.
            Dim copyClass As New DataObjectV55.Device.AdminInfo.CDeviceStatusInfo
            With copyClass
                .PrinterStatus = PrinterStatus.Copy
                .ScannerStatus = ScannerStatus.Copy
                .SystemStatus = SystemStatus.Copy
                .PowerStatus = PowerStatus.Copy
                .TemporaryRescue = TemporaryRescue.Copy
            End With
            Return copyClass
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As DataObjectV55.Device.AdminInfo.CDeviceStatusInfo) As Boolean
            ' objInfo must not be Nothing, because reading .PrinterStatus through With raises
            ' NullReferenceException, and the five members are compared in declaration order until
            ' the first mismatch.
            With objInfo
                If PrinterStatus.Equals(.PrinterStatus) = False Then Return False
                If ScannerStatus.Equals(.ScannerStatus) = False Then Return False
                If SystemStatus.Equals(.SystemStatus) = False Then Return False
                If PowerStatus.Equals(.PowerStatus) = False Then Return False
                ' TemporaryRescue is compared last, so returning True below means all five status
                ' members matched.
                If TemporaryRescue.Equals(.TemporaryRescue) = False Then Return False
                Return True
            End With
        End Function
    End Class
End Namespace
