' Gathers a device's counter data: total, copy, print and scan/fax counter lists, detail counters,
' paper sheet information and an eco index, each held as its own object created with the instance.
' Copy builds a deep copy by calling each part's Copy. Equals compares the parts one after another
' and stops at the first difference. Any property setter can replace a part, including with
' Nothing.
Namespace AdminInfo
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.AdminInfo")> _
Public Class CDeviceCounterInfo

#Region " Field "

    ''XmlElementは順序で指定できない(属性は指定可能)
    ''' <summary>集計カウンター一覧リスト</summary>
    Private myTotalCounterInfoList As New Counter.CTotalCounterInfoList 'CTotalCounterInfoList(v4.DataObjectV70.Device.AdminInfo.CCounterInfo.xsd)
    ''' <summary>コピーカウンター一覧リスト</summary>
    Private myCopyCounterInfoList As New Counter.CCopyCounterInfoList
    ''' <summary>プリントカウンター情報</summary>
    Private myPrintCounterInfoList As New Counter.CPrintCounterInfoList
    ''' <summary>スキャン/ファックスカウンター情報</summary>
    Private myScanFaxCounterInfoList As New Counter.CScanFaxCounterInfoList
    ''' <summary>詳細カウンター情報</summary>
    Private myDetailCounterInfo As New Counter.CDetailCounterInfo
    ''' <summary>
    ''' Created with the instance like the other parts, so Copy and Equals can call it without a
    ''' null check.
    ''' </summary>
    Private myEcoIndex As New Counter.CEcoIndex

#End Region

#Region " Access Info "

    ''' <summary>集計カウンター一覧リスト</summary>
    Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
        Get
            ' The getter hands out the live list, so callers can change this object's counters
            ' through it without calling the setter.
            Return myTotalCounterInfoList
        End Get
        Set(ByVal Value As Counter.CTotalCounterInfoList)
            myTotalCounterInfoList = Value
        End Set
    End Property

    ''' <summary>用紙枚数情報</summary>
    Private myPaperSheetInfo As New CPaperSheetInfo
    ''' <summary>
    ''' The backing field is declared just above this property and is created with the instance. It
    ''' is copied and compared second, after the total counter list.
    ''' </summary>
    Public Property PaperSheetInfo() As CPaperSheetInfo
        Get
            Return myPaperSheetInfo
        End Get
        Set(ByVal value As CPaperSheetInfo)
            myPaperSheetInfo = value
        End Set
    End Property

    ''' <summary>コピーカウンター一覧リスト</summary>
    Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
        Get
            Return myCopyCounterInfoList
        End Get
        Set(ByVal Value As Counter.CCopyCounterInfoList)
            myCopyCounterInfoList = Value
        End Set
    End Property
    ''' <summary>プリントカウンター情報</summary>
    Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
        Get
            Return myPrintCounterInfoList
        End Get
        Set(ByVal Value As Counter.CPrintCounterInfoList)
            myPrintCounterInfoList = Value
        End Set
    End Property
    ''' <summary>スキャン/ファックスカウンター情報</summary>
    Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
        Get
            Return myScanFaxCounterInfoList
        End Get
        Set(ByVal Value As Counter.CScanFaxCounterInfoList)
            myScanFaxCounterInfoList = Value
        End Set
    End Property
    ''' <summary>詳細カウンター情報</summary>
    Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
        Get
            Return myDetailCounterInfo
        End Get
        Set(ByVal Value As Counter.CDetailCounterInfo)
            myDetailCounterInfo = Value
        End Set
    End Property

    Public Property EcoIndex() As Counter.CEcoIndex
        Get
            Return myEcoIndex
        End Get
        Set(ByVal value As Counter.CEcoIndex)
            myEcoIndex = value
        End Set
    End Property

#End Region

#Region " Constructor "

    Public Sub New()

    End Sub

#End Region

#Region " Copy Equals "

    ''' <summary>
    ''' コピーを返します。
    ''' </summary>
    ''' <returns>コピー</returns>
    Public Function Copy() As CDeviceCounterInfo
        Copy = New CDeviceCounterInfo
        ' Each part is copied through its own Copy, so the result shares no part objects with this
        ' instance. If any part was set to Nothing, the call on it throws NullReferenceException.
        Copy.TotalCounterInfoList = TotalCounterInfoList.Copy
        Copy.PaperSheetInfo = PaperSheetInfo.Copy
        Copy.CopyCounterInfoList = CopyCounterInfoList.Copy
        Copy.PrintCounterInfoList = PrintCounterInfoList.Copy
        Copy.ScanFaxCounterInfoList = ScanFaxCounterInfoList.Copy
        Copy.DetailCounterInfo = DetailCounterInfo.Copy
        Copy.EcoIndex = EcoIndex.Copy
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>True:等価 / False:不等価</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
        With objInfo
            ' The checks run in the same order as Copy. A Nothing argument throws
            ' NullReferenceException at this first access instead of returning False.
            If Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) = False Then Return False       '集計カウンター一覧リスト
            If Me.PaperSheetInfo.Equals(.PaperSheetInfo) = False Then Return False
            If Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) = False Then Return False
            If Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) = False Then Return False       'プリントカウンター一覧リスト
            If Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) = False Then Return False       'スキャン/ファックスカウンター一覧リスト
            If Me.DetailCounterInfo.Equals(.DetailCounterInfo) = False Then Return False
            If Me.EcoIndex.Equals(.EcoIndex) = False Then Return False
        End With
        ' Reached only when all seven parts have compared equal.
        Return True
    End Function

#End Region

End Class
End Namespace
