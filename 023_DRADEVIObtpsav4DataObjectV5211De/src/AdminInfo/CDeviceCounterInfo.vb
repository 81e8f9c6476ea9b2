' Groups a device's counter data into one object that XmlSerializer writes in the
' DataObjectV5211.Device.AdminInfo namespace: total, copy, print and scan/fax counter lists,
' detail counters and an eco index. Every part starts as a new instance from its field
' initializer, so a fresh object already has all six parts. Copy and Equals hand each part to that
' part's own Copy and Equals, so how deep a copy goes and what counts as equal is decided by those
' types.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminInfo.Counter
Namespace AdminInfo
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminInfo")> _
Public Class CDeviceCounterInfo

#Region "Enumeration"
#End Region

#Region "メンバー定義"

#End Region

#Region "プロパティ定義"

    ' Total Counter
    Private myTotalCounterInfoList As New CTotalCounterInfoList
    ''' <summary>
    ''' Each setter replaces a whole part. Copy and Equals dereference all six parts, so every part
    ''' must be non-Nothing when either of them runs.
    ''' </summary>
    Public Property TotalCounterInfoList() As CTotalCounterInfoList
        Get
            Return myTotalCounterInfoList
        End Get
        Set(ByVal Value As CTotalCounterInfoList)
            myTotalCounterInfoList = Value
        End Set
    End Property

    ' Copy Counter
    Private myCopyCounterInfoList As New CCopyCounterInfoList
    Public Property CopyCounterInfoList() As CCopyCounterInfoList
        Get
            Return myCopyCounterInfoList
        End Get
        Set(ByVal Value As CCopyCounterInfoList)
            myCopyCounterInfoList = Value
        End Set
    End Property

    ' Print Counter
    Private myPrintCounterInfoList As New CPrintCounterInfoList
    Public Property PrintCounterInfoList() As CPrintCounterInfoList
        Get
            Return myPrintCounterInfoList
        End Get
        Set(ByVal Value As CPrintCounterInfoList)
            myPrintCounterInfoList = Value
        End Set
    End Property

    ' Scan/Fax Counter
    Private myScanFaxCounterInfoList As New CScanFaxCounterInfoList
    Public Property ScanFaxCounterInfoList() As CScanFaxCounterInfoList
        Get
            Return myScanFaxCounterInfoList
        End Get
        Set(ByVal Value As CScanFaxCounterInfoList)
            myScanFaxCounterInfoList = Value
        End Set
    End Property

    ' Detail Counter
    Private myDetailCounterInfo As New CDetailCounterInfo
    Public Property DetailCounterInfo() As CDetailCounterInfo
        Get
            Return myDetailCounterInfo
        End Get
        Set(ByVal Value As CDetailCounterInfo)
            myDetailCounterInfo = Value
        End Set
    End Property

    ' EcoIndex
    Private myEcoIndex As New CEcoIndex
    Public Property EcoIndex() As CEcoIndex
        Get
            Return myEcoIndex
        End Get
        Set(ByVal Value As CEcoIndex)
            myEcoIndex = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "メソッド定義"

    ' メソッド
    Public Function Copy() As CDeviceCounterInfo
        ' Creates a new object and replaces each of its freshly made parts with whatever the
        ' matching part's Copy returns here. The parts are copied in the same order that Equals
        ' checks them.
        Dim obj As CDeviceCounterInfo
        obj = New CDeviceCounterInfo()
        With obj
            .TotalCounterInfoList = Me.TotalCounterInfoList.Copy()  'Total
            .CopyCounterInfoList = Me.CopyCounterInfoList.Copy()  'Copy
            .PrintCounterInfoList = Me.PrintCounterInfoList.Copy()  'Print
            .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy()  'Scan/Fax
            .DetailCounterInfo = Me.DetailCounterInfo.Copy()  'DetailCounter
            .EcoIndex = Me.EcoIndex.Copy()  'EcoIndex
        End With
        Return obj
    End Function
    ''' <summary>
    ''' Checks the six parts in the same order as Copy and returns False at the first part that
    ''' differs. objInfo must not be Nothing, because its parts are read without a check.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
        Dim target As CDeviceCounterInfo = CType(objInfo, CDeviceCounterInfo)
        If (Me.TotalCounterInfoList.Equals(target.TotalCounterInfoList) = False) Then Return False
        If (Me.CopyCounterInfoList.Equals(target.CopyCounterInfoList) = False) Then Return False
        If (Me.PrintCounterInfoList.Equals(target.PrintCounterInfoList) = False) Then Return False
        If (Me.ScanFaxCounterInfoList.Equals(target.ScanFaxCounterInfoList) = False) Then Return False
        If (Me.DetailCounterInfo.Equals(target.DetailCounterInfo) = False) Then Return False
        If (Me.EcoIndex.Equals(target.EcoIndex) = False) Then Return False
        Return True
    End Function

#End Region

End Class
End Namespace
