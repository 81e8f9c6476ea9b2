' Groups a device's counter records (totals, copy, print, scan/fax, detail, eco index and used
' paper sheets) into one XML-serializable object with a fixed XML type namespace. The constructor
' fills every slot with a fresh instance, so a new object, or one deserialized from XML that lacks
' some elements, has no Nothing members. Copy builds a new holder and gives it each member's own
' Copy result. Equals walks the same seven members in the same order and stops at the first
' mismatch. Both methods call the members directly, so every member must be set.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' 装置カウンタ情報クラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV64s.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo

        ''' <summary>
        ''' These seven fields have public setters, so any of them can be replaced, even with
        ''' Nothing. Copy and Equals dereference each one without a check and would throw a
        ''' NullReferenceException if one were Nothing.
        ''' </summary>
        Private myTotalCounterInfoList As Counter.CTotalCounterInfoList
        Private myCopyCounterInfoList As Counter.CCopyCounterInfoList
        Private myPrintCounterInfoList As Counter.CPrintCounterInfoList
        Private myScanFaxCounterInfoList As Counter.CScanFaxCounterInfoList
        Private myDetailCounterInfo As Counter.CDetailCounterInfo
        Private myEcoIndex As Counter.CEcoIndex
        Private myPaperSheetInfo As CPaperSheetInfo

        ''' <summary>
        ''' 全てのカウンタ情報
        ''' </summary>
        Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal Value As Counter.CTotalCounterInfoList)
                myTotalCounterInfoList = Value
            End Set
        End Property
        ''' <summary>
        ''' 使用済み用紙枚数カウンタ情報
        ''' </summary>
        Public Property PaperSheetInfo() As CPaperSheetInfo
            Get
                Return myPaperSheetInfo
            End Get
            Set(ByVal Value As CPaperSheetInfo)
                myPaperSheetInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' コピーカウンタ情報
        ''' </summary>
        Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal Value As Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = Value
            End Set
        End Property


        ''' <summary>
        ''' プリントカウンタ情報
        ''' </summary>
        Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal Value As Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = Value
            End Set
        End Property
        ''' <summary>
        ''' MFPスキャン/FAXカウンタ
        ''' </summary>
        Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal Value As Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = Value
            End Set
        End Property
        ''' <summary>
        ''' 詳細カウンタ情報
        ''' </summary>
        Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal Value As Counter.CDetailCounterInfo)
                myDetailCounterInfo = Value
            End Set
        End Property
        ''' <summary>
        ''' エコインデックス情報
        ''' </summary>
        Public Property EcoIndex() As Counter.CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(ByVal Value As Counter.CEcoIndex)
                myEcoIndex = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every member is created here rather than on first use, which is what lets Copy and
            ' Equals skip null checks. XmlSerializer also needs this parameterless constructor to
            ' create the object before filling its properties.
            myTotalCounterInfoList = New Counter.CTotalCounterInfoList
            myPaperSheetInfo = New CPaperSheetInfo
            myCopyCounterInfoList = New Counter.CCopyCounterInfoList
            myPrintCounterInfoList = New Counter.CPrintCounterInfoList
            myScanFaxCounterInfoList = New Counter.CScanFaxCounterInfoList
            myDetailCounterInfo = New Counter.CDetailCounterInfo
            myEcoIndex = New Counter.CEcoIndex
        End Sub

        ''' <summary>
        ''' コピーする
        ''' </summary>
        Public Function Copy() As CDeviceCounterInfo
            ' The members this constructor creates are overwritten below, so the result holds the
            ' values returned by each member's Copy instead of Me's own member references.
            Dim objInfo As New CDeviceCounterInfo
            With objInfo
                .TotalCounterInfoList = TotalCounterInfoList.Copy
                .PaperSheetInfo = PaperSheetInfo.Copy
                .CopyCounterInfoList = CopyCounterInfoList.Copy
                .PrintCounterInfoList = PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = DetailCounterInfo.Copy
                ' EcoIndex comes last, matching the order in Equals. A new member must be added to
                ' the constructor, Copy and Equals together, or copies would keep only its empty
                ' default and comparisons would ignore it.
                .EcoIndex = EcoIndex.Copy

            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 比較する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            ' Overloads adds this typed comparison beside Object.Equals, so a call through an
            ' Object-typed reference still reaches Object.Equals and not this method. objInfo must
            ' not be Nothing, because the With block reads its members directly.
            With objInfo
                ' Each member's own Equals decides. The first False returns at once, so later
                ' members are not compared.
                If Not TotalCounterInfoList.Equals(.TotalCounterInfoList) Then Return False
                If Not PaperSheetInfo.Equals(.PaperSheetInfo) Then Return False
                If Not CopyCounterInfoList.Equals(.CopyCounterInfoList) Then Return False
                If Not PrintCounterInfoList.Equals(.PrintCounterInfoList) Then Return False
                If Not ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) Then Return False
                If Not DetailCounterInfo.Equals(.DetailCounterInfo) Then Return False
                If Not EcoIndex.Equals(.EcoIndex) Then Return False
            End With
            ' Reached only when all seven comparisons succeed.
            Return True
        End Function

    End Class
End Namespace
