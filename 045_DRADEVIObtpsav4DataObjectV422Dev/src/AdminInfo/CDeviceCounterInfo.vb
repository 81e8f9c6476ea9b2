' Bundles a device's counter data (total, copy, print and scan/fax counter lists plus a detail
' counter object) into one XML-serializable object in the DataObjectV422.Device.AdminInfo
' namespace. Every part is created along with the object, so a new instance already has five
' default parts. Copy builds a fresh instance and replaces each part with that part's own Copy,
' giving a clone whose part objects are distinct from the source's. Equals walks the parts in
' declaration order, delegating to each part's Equals and stopping at the first mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter

Namespace AdminInfo

    ''' <summary>
    ''' デバイスカウンタ情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV422.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo

        ''' <summary>総印刷枚数情報リスト</summary>
        Private myTotalCounterInfoList As CTotalCounterInfoList = New CTotalCounterInfoList()
        ''' <summary>コピー印刷枚数情報リスト</summary>
        Private myCopyCounterInfoList As CCopyCounterInfoList = New CCopyCounterInfoList()
        ''' <summary>プリンタ印刷枚数情報リスト</summary>
        Private myPrintCounterInfoList As CPrintCounterInfoList = New CPrintCounterInfoList()
        ''' <summary>スキャンカウンタ情報リスト</summary>
        Private myScanFaxCounterInfoList As CScanFaxCounterInfoList = New CScanFaxCounterInfoList()
        ''' <summary>詳細カウンタ情報リスト</summary>
        Private myDetailCounterInfo As CDetailCounterInfo = New CDetailCounterInfo()


        ''' <summary>総印刷枚数情報リスト</summary>
        Public Property TotalCounterInfoList() As CTotalCounterInfoList
            Get
                Return Me.myTotalCounterInfoList
            End Get
            Set(ByVal value As CTotalCounterInfoList)
                ' Stores the given reference as is, so the caller and this object then share the
                ' same list.
                Me.myTotalCounterInfoList = value
            End Set
        End Property
        ''' <summary>コピー印刷枚数情報リスト</summary>
        Public Property CopyCounterInfoList() As CCopyCounterInfoList
            Get
                Return Me.myCopyCounterInfoList
            End Get
            Set(ByVal value As CCopyCounterInfoList)
                Me.myCopyCounterInfoList = value
            End Set
        End Property
        ''' <summary>プリンタ印刷枚数情報リスト</summary>
        Public Property PrintCounterInfoList() As CPrintCounterInfoList
            Get
                Return Me.myPrintCounterInfoList
            End Get
            Set(ByVal value As CPrintCounterInfoList)
                Me.myPrintCounterInfoList = value
            End Set
        End Property
        ''' <summary>スキャンカウンタ情報リスト</summary>
        Public Property ScanFaxCounterInfoList() As CScanFaxCounterInfoList
            Get
                Return Me.myScanFaxCounterInfoList
            End Get
            Set(ByVal value As CScanFaxCounterInfoList)
                Me.myScanFaxCounterInfoList = value
            End Set
        End Property
        ''' <summary>詳細カウンタ情報リスト</summary>
        Public Property DetailCounterInfo() As CDetailCounterInfo
            Get
                Return Me.myDetailCounterInfo
            End Get
            Set(ByVal value As CDetailCounterInfo)
                Me.myDetailCounterInfo = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        '''  Copy機能
        ''' </summary>
        Public Function Copy() As CDeviceCounterInfo
            ' オブジェクト生成
            Dim objInstance As New CDeviceCounterInfo()
            ' Replaces the parts the constructor just created. Assigning copies instead of the
            ' originals keeps later edits to either object from reaching the other.
            With objInstance
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy()
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy()
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy()
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy()
                .DetailCounterInfo = Me.DetailCounterInfo.Copy()
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' オブジェクトの値を比較する処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            Dim workObjInfo As CDeviceCounterInfo
            workObjInfo = objInfo
            ' Each part decides equality through its own Equals, so the rules for length, order
            ' and elements belong to that part's type.
            If (Not Me.TotalCounterInfoList.Equals(workObjInfo.TotalCounterInfoList)) Then
                Return False
            End If
            If (Not Me.CopyCounterInfoList.Equals(workObjInfo.CopyCounterInfoList)) Then
                Return False
            End If
            If (Not Me.PrintCounterInfoList.Equals(workObjInfo.PrintCounterInfoList)) Then
                Return False
            End If
            If (Not Me.ScanFaxCounterInfoList.Equals(workObjInfo.ScanFaxCounterInfoList)) Then
                Return False
            End If
            ' This is the last check; reaching the Return below means all five parts matched.
            If (Not Me.DetailCounterInfo.Equals(workObjInfo.DetailCounterInfo)) Then
                Return False
            End If
            Return True
        End Function
    End Class

End Namespace
