' Groups a device's counter data into five parts: the total, copy, print and scan/fax counter
' lists, and one detail object. Each part is created by its field initializer, so a new instance
' holds a part object rather than Nothing. Copy builds a new holder and fills each part from that
' part's own Copy. Equals checks the parts in the same order, delegating to each part's Equals and
' stopping at the first difference. Both methods call into every part, so none may be left
' Nothing.
Option Explicit On 

Namespace AdminInfo
    ''' <summary>カウンタ情報格納クラス</summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo

#Region "Field"

        ''' <summary>トータルカウンタ(リスト)</summary>
        Private myTotalCounterInfoList As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CTotalCounterInfoList = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CTotalCounterInfoList

        ''' <summary>コピーカウンタ(リスト)</summary>
        Private myCopyCounterInfoList As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CCopyCounterInfoList = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CCopyCounterInfoList

        ''' <summary>プリントカウンタ(リスト)</summary>
        Private myPrintCounterInfoList As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CPrintCounterInfoList = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CPrintCounterInfoList

        ''' <summary>スキャン/ファックスカウンタ(リスト)</summary>
        Private myScanFaxCounterInfoList As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CScanFaxCounterInfoList = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CScanFaxCounterInfoList

        ''' <summary>詳細情報</summary>
        Private myDetailCounterInfo As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CDetailCounterInfo = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CDetailCounterInfo

#End Region

#Region "Property"

        ''' <summary>トータルカウンタ(リスト)</summary>
        Public Property TotalCounterInfoList() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CTotalCounterInfoList
            Get
                ' Returns the held instance itself, so changes made through it change this object
                ' and what Copy and Equals see.
                Return myTotalCounterInfoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CTotalCounterInfoList)
                ' The given value is stored as passed, with no Copy call; to get parts built by
                ' each part's Copy, call Copy on the holder instead.
                myTotalCounterInfoList = Value
            End Set
        End Property

        ''' <summary>コピーカウンタ(リスト)</summary>
        Public Property CopyCounterInfoList() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = Value
            End Set
        End Property

        ''' <summary>プリントカウンタ(リスト)</summary>
        Public Property PrintCounterInfoList() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = Value
            End Set
        End Property

        ''' <summary>スキャン/ファックスカウンタ(リスト)</summary>
        Public Property ScanFaxCounterInfoList() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = Value
            End Set
        End Property

        ''' <summary>詳細情報</summary>
        Public Property DetailCounterInfo() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.CDetailCounterInfo)
                ' Setting Nothing here makes the later DetailCounterInfo.Copy() and Equals calls
                ' throw NullReferenceException.
                myDetailCounterInfo = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>新しいインスタンスを生成します。</summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' オブジェクトのコピーを生成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CDeviceCounterInfo
            ' The new instance first gets its own parts from the field initializers; each one is
            ' then replaced by the copy of the matching part of this object.
            Dim wCopy As CDeviceCounterInfo = New CDeviceCounterInfo
            With wCopy
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy()
            End With
            Return wCopy
        End Function

        ''' <summary>
        ''' オブジェクトが等しいかどうかを決定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>等しい場合はTrue, 等しくない場合はFalseを返す。</returns>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            ' objInfo must not be Nothing. The ElseIf chain checks the total, copy, print,
            ' scan/fax and detail parts in that order and returns False at the first part whose
            ' Equals fails, so later parts are not compared.
            With objInfo
                If Not Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) Then
                    Return False
                ElseIf Not Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) Then
                    Return False
                ElseIf Not Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) Then
                    Return False
                ElseIf Not Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) Then
                    Return False
                ElseIf Not Me.DetailCounterInfo.Equals(.DetailCounterInfo) Then
                    Return False
                End If
            End With
            ' Reached only when no branch above returned, that is, when all five parts matched.
            Return True
        End Function

#End Region

    End Class

End Namespace
