' Groups a device's counter data into six parts, serialized in the AdminInfo XML namespace: total,
' copy, print and scan/fax counter lists, a detail counter record, and an eco index. The
' constructor creates every part, so none starts as Nothing. Copy fills a new instance with each
' part's own Copy. Equals walks the parts in a fixed order and returns False at the first part
' whose Equals fails. Because Copy and Equals both call into every part, each property must hold
' an instance when they run.
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV51.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo
        ''' <summary>
        ''' Each field is created by the constructor and is replaced only through its property
        ''' setter or by Copy on a new instance.
        ''' </summary>
        Private myTotalCounterInfoList As Counter.CTotalCounterInfoList
        Private myCopyCounterInfoList As Counter.CCopyCounterInfoList
        Private myPrintCounterInfoList As Counter.CPrintCounterInfoList
        Private myScanFaxCounterInfoList As Counter.CScanFaxCounterInfoList
        Private myDetailCounterInfo As Counter.CDetailCounterInfo
        Private myEcoIndex As Counter.CEcoIndex

#Region "プロパティ"
        'トータルカウンター情報の設定
        Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal Value As Counter.CTotalCounterInfoList)
                ' The setter stores whatever it is given, including Nothing. A Nothing value makes
                ' a later Copy or Equals fail when it reaches this part.
                myTotalCounterInfoList = Value
            End Set
        End Property

        'コピーカウンター情報の設定
        Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal Value As Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = Value
            End Set
        End Property

        'プリントカウンター情報の設定
        Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal Value As Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = Value
            End Set
        End Property

        'スキャン・FAXカウンター情報の設定
        Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal Value As Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = Value
            End Set
        End Property

        '詳細カウンター情報の設定
        Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal Value As Counter.CDetailCounterInfo)
                myDetailCounterInfo = Value
            End Set
        End Property

        'エコ指標の設定
        Public Property EcoIndex() As Counter.CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(ByVal Value As Counter.CEcoIndex)
                myEcoIndex = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Creating each part here lets Copy and Equals run on a fresh instance without meeting
            ' a part that is Nothing.
            myTotalCounterInfoList = New Counter.CTotalCounterInfoList
            myCopyCounterInfoList = New Counter.CCopyCounterInfoList
            myPrintCounterInfoList = New Counter.CPrintCounterInfoList
            myScanFaxCounterInfoList = New Counter.CScanFaxCounterInfoList
            myDetailCounterInfo = New Counter.CDetailCounterInfo
            myEcoIndex = New Counter.CEcoIndex
        End Sub

        ''' <summary>
        ''' インスタンスコピー
        ''' </summary>
        Public Function Copy() As CDeviceCounterInfo
            ' The new instance already has fresh parts from its constructor. The assignments below
            ' replace each of them with a copy of this instance's part.
            Dim myCounterInfo As New CDeviceCounterInfo

            With myCounterInfo
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
                .EcoIndex = Me.EcoIndex.Copy
            End With

            Return myCounterInfo
        End Function

        ''' <summary>
        ''' 内容比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean

            ' The parts are checked in declaration order, from the total counters first to the eco
            ' index last. objInfo must be an instance, because its members are read directly.
            With objInfo
                ' Each comparison delegates to that part's own Equals, so what counts as equal for
                ' a part is decided by the part's type.
                If Not Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) Then
                    Return False
                End If

                If Not Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) Then
                    Return False
                End If

                If Not Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) Then
                    Return False
                End If

                If Not Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) Then
                    Return False
                End If

                If Not Me.DetailCounterInfo.Equals(.DetailCounterInfo) Then
                    Return False
                End If

                If Not Me.EcoIndex.Equals(.EcoIndex) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
    End Class
End Namespace
