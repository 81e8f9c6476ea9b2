' Aggregates a device's counter data into seven parts: total counts, paper sheet info, copy, print
' and scan/fax counters, detailed counters, and an eco index. Every part starts as a new instance.
' The class itself only delegates: Copy builds a new aggregate from each part's Copy, and Equals
' asks each part in turn, stopping at the first that differs. Adding a part therefore means adding
' a field, a property, a line in Copy and a line in Equals.
Namespace AdminInfo

    ''' <summary>
    ''' デバイスカウンタ情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminInfo")> _
Public Class CDeviceCounterInfo
        '総印刷枚数/用紙種類
        Private myTotalCounterInfoList As New Counter.CTotalCounterInfoList
        '用紙サイズ
        Private myPaperSheetInfo As New CPaperSheetInfo
        'コピーカウンタ情報
        Private myCopyCounterInfoList As New Counter.CCopyCounterInfoList
        'プリントカウンタ情報
        Private myPrintCounterInfoList As New Counter.CPrintCounterInfoList
        'スキャンカウンタ情報
        Private myScanFaxCounterInfoList As New Counter.CScanFaxCounterInfoList
        '詳細カウンタ情報
        Private myDetailCounterInfo As New Counter.CDetailCounterInfo
        'ECO情報
        Private myEcoIndex As New Counter.CEcoIndex

#Region "プロパティ"
        'READ-WRITE
        '総印刷枚数/用紙種類
        Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal Value As Counter.CTotalCounterInfoList)
                ' Replacing a part stores the given reference unchanged. Copy and Equals call
                ' methods on every part, so a part set to Nothing makes them throw
                ' NullReferenceException.
                myTotalCounterInfoList = Value
            End Set
        End Property

        'READ-WRITE
        '用紙サイズ
        Public Property PaperSheetInfo() As CPaperSheetInfo
            Get
                Return myPaperSheetInfo
            End Get
            Set(ByVal Value As CPaperSheetInfo)
                myPaperSheetInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' A plain read-write reference, like the other parts, so XmlSerializer can fill it.
        ''' </summary>
        Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal Value As Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = Value
            End Set
        End Property

        'プリントカウンタ情報
        Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal Value As Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = Value
            End Set
        End Property

        'スキャンカウンタ情報
        Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal Value As Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = Value
            End Set
        End Property

        '詳細カウンタ情報
        Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal Value As Counter.CDetailCounterInfo)
                myDetailCounterInfo = Value
            End Set
        End Property

        'ECO情報
        Public Property EcoIndex() As Counter.CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(ByVal Value As Counter.CEcoIndex)
                myEcoIndex = Value
            End Set
        End Property
#End Region
#Region "コンストラクタ"
        Public Sub New()

        End Sub

        'コピー処理
        Public Function Copy() As CDeviceCounterInfo

            ' The new instance's constructor builds fresh parts that are immediately replaced
            ' below by the copied ones.
            Dim objInstanceData As New CDeviceCounterInfo       'コピー先インスタンス
            Dim objOriginal As CDeviceCounterInfo = Me          '自インスタンス

            With objInstanceData                                'コピー処理実行
                ' Each part supplies its own Copy, so how deep the copy goes inside a part is
                ' decided by that part.
                .TotalCounterInfoList = objOriginal.TotalCounterInfoList.Copy()
                .PaperSheetInfo = objOriginal.PaperSheetInfo.Copy()
                .CopyCounterInfoList = objOriginal.CopyCounterInfoList.Copy()
                .PrintCounterInfoList = objOriginal.PrintCounterInfoList.Copy()
                .ScanFaxCounterInfoList = objOriginal.ScanFaxCounterInfoList.Copy()
                .DetailCounterInfo = objOriginal.DetailCounterInfo.Copy()
                .EcoIndex = objOriginal.EcoIndex.Copy()
            End With

            Return objInstanceData
        End Function

#End Region


#Region "等価チェック"
        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価, False：非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            ' objInfo must not be Nothing, since its parts are read without a check.
            Dim thisTarget As CDeviceCounterInfo = objInfo          '比較対象

            '等価比較
            If Not Me.TotalCounterInfoList.Equals(thisTarget.TotalCounterInfoList) Then Return (False)
            If Not Me.PaperSheetInfo.Equals(thisTarget.PaperSheetInfo) Then Return (False)
            If Not Me.CopyCounterInfoList.Equals(thisTarget.CopyCounterInfoList) Then Return (False)
            If Not Me.PrintCounterInfoList.Equals(thisTarget.PrintCounterInfoList) Then Return (False)
            If Not Me.ScanFaxCounterInfoList.Equals(thisTarget.ScanFaxCounterInfoList) Then Return (False)
            If Not Me.DetailCounterInfo.Equals(thisTarget.DetailCounterInfo) Then Return (False)
            ' The checks run in field order, so an early difference returns False without calling
            ' Equals on the later parts.
            If Not Me.EcoIndex.Equals(thisTarget.EcoIndex) Then Return (False)

            ' Reached only after all seven parts report equal.
            Return (True)
        End Function

#End Region

    End Class

End Namespace
