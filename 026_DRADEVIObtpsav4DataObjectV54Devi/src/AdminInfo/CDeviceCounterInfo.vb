' Groups a device's counter data into six parts: total, copy, print and scan/fax counter lists,
' detailed counters and an eco index, serialized in the DataObjectV54.Device.AdminInfo namespace.
' Field initializers create every part, so Copy and Equals can call into each part without a
' check. Copy produces a deep clone by calling each part's Copy, and Equals asks each part in a
' fixed order, stopping at the first mismatch. The setters store the reference they are given, so
' an assigned part stays shared with whoever passed it in.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' デバイスカウンタクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo

        ''' <summary>総印刷面数　USB印刷 を含まない</summary>
        Private myTotalCounterInfoList As Counter.CTotalCounterInfoList = New Counter.CTotalCounterInfoList
        ''' <summary>コピー累計カウンタ情報　USB印刷 を含まない</summary>
        Private myCopyCounterInfoList As Counter.CCopyCounterInfoList = New Counter.CCopyCounterInfoList
        ''' <summary>プリント累計カウンタ情報　USB印刷 を含まない</summary>
        Private myPrintCounterInfoList As Counter.CPrintCounterInfoList = New Counter.CPrintCounterInfoList
        ''' <summary>スキャンFAX累計カウンタ情報　USB印刷 を含まない</summary>
        Private myScanFaxCounterInfoList As Counter.CScanFaxCounterInfoList = New Counter.CScanFaxCounterInfoList
        ''' <summary>詳細累計カウンタ情報</summary>
        Private myDetailCounterInfo As Counter.CDetailCounterInfo = New Counter.CDetailCounterInfo
        ''' <summary>エコインデックス情報</summary>
        Private myEcoIndex As Counter.CEcoIndex = New Counter.CEcoIndex

        ''' <summary>総印刷面数　USB印刷 を含まない</summary>
        Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal value As Counter.CTotalCounterInfoList)
                ' Stores the caller's object, not a copy; pass value.Copy if the caller will keep
                ' editing its own object.
                myTotalCounterInfoList = value
            End Set
        End Property

        ''' <summary>コピー累計カウンタ情報　USB印刷 を含まない</summary>
        Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal value As Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = value
            End Set
        End Property

        ''' <summary>プリント累計カウンタ情報　USB印刷 を含まない</summary>
        Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal value As Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = value
            End Set
        End Property

        ''' <summary>スキャンFax累計カウンタ情報　USB印刷 を含まない</summary>
        Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal value As Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = value
            End Set
        End Property

        ''' <summary>詳細累計カウンタ情報</summary>
        Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal value As Counter.CDetailCounterInfo)
                myDetailCounterInfo = value
            End Set
        End Property

        ''' <summary>エコインデックス情報</summary>
        Public Property EcoIndex() As Counter.CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(ByVal value As Counter.CEcoIndex)
                myEcoIndex = value
            End Set
        End Property

        ''' <summary>
        ''' Counterインスタンスの複製を作成する
        ''' </summary>
        ''' <returns>変更内容のコピーオブジェクト</returns>
        Public Function Copy() As CDeviceCounterInfo
            ' The new instance first builds six fresh parts through its initializers, and each one
            ' is then replaced by a clone of the matching part here.
            Dim wObj As New CDeviceCounterInfo
            With wObj
                ' Each part clones itself, so changes to the copy's lists do not reach this
                ' instance.
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
                .EcoIndex = Me.EcoIndex.Copy
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' プロパティの値が等しいか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のカウンタインスタンス</param>
        ''' <returns>比較結果（True:一致、False:不一致）</returns>
        Public Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            With objInfo
                ' Delegates to the list's own Equals, so how element order and count are treated
                ' is up to that class.
                If Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) = False Then Return False
                If Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) = False Then Return False
                If Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) = False Then Return False
                If Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) = False Then Return False
                If Me.DetailCounterInfo.Equals(.DetailCounterInfo) = False Then Return False
                If Me.EcoIndex.Equals(.EcoIndex) = False Then Return False
            End With
            ' Reached only when all six parts report equal.
            Return True
        End Function

    End Class
End Namespace
