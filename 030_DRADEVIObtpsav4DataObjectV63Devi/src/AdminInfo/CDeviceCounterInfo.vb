' Gathers a device's counter data into one object: a total counter list, paper sheet counts, copy,
' print and scan/fax counter lists, a detail counter object and an eco index. XmlSerializer writes
' it in the XML namespace DataObjectV63.Device.AdminInfo. Every member is a separate type with its
' own Copy and Equals, and this class only passes calls on to them. Copy builds an instance from
' each member's Copy, and Equals checks the members in declaration order, stopping at the first
' one that differs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter

Namespace AdminInfo
	''' <summary>
	''' 機器個体カウンタ情報
	''' </summary>
	<XmlType(Namespace:="DataObjectV63.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo
        ''' <summary>
        ''' 積算カウンタ・Printer・計測値
        ''' </summary>
        Private myTotalCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CTotalCounterInfoList
        ''' <summary>
        ''' Copy and Equals need this and every other member to be non-Nothing, because they call
        ''' into each one without a check. All seven start as new objects, so a fresh instance can
        ''' be copied or compared at once.
        ''' </summary>
        Public Property TotalCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CTotalCounterInfoList
            Get
                Return Me.myTotalCounterInfoList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CTotalCounterInfoList)
                Me.myTotalCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' 積算カウンタ・Printer・紙枚数（用紙サイズ別）
        ''' </summary>
        Private myPaperSheetInfo As New CPaperSheetInfo
        ''' <summary>
        ''' Unlike the list members around it, this is a single object, so its Equals decides alone
        ''' how the paper counts are matched.
        ''' </summary>
        Public Property PaperSheetInfo() As CPaperSheetInfo
            Get
                Return Me.myPaperSheetInfo
            End Get
            Set(ByVal value As CPaperSheetInfo)
                Me.myPaperSheetInfo = value
            End Set
        End Property

        ''' <summary>
        ''' コピーカウンタ情報配列
        ''' </summary>
        Private myCopyCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CCopyCounterInfoList
        ''' <summary>
        ''' Copy and Equals treat this list the same way as the other members. How closely element
        ''' order and count are checked depends on this list type's own Equals.
        ''' </summary>
        Public Property CopyCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CCopyCounterInfoList
            Get
                Return Me.myCopyCounterInfoList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CCopyCounterInfoList)
                Me.myCopyCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' プリントカウンタ情報配列
        ''' </summary>
        Private myPrintCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CPrintCounterInfoList
        Public Property PrintCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CPrintCounterInfoList
            Get
                Return Me.myPrintCounterInfoList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CPrintCounterInfoList)
                Me.myPrintCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' スキャン＆ファックスカウンタ情報配列
        ''' </summary>
        Private myScanFaxCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CScanFaxCounterInfoList
        ''' <summary>
        ''' This list is fourth in both Copy and Equals. If an earlier member differs, its Equals is
        ''' never called.
        ''' </summary>
        Public Property ScanFaxCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CScanFaxCounterInfoList
            Get
                Return Me.myScanFaxCounterInfoList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CScanFaxCounterInfoList)
                Me.myScanFaxCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' 詳細カウンタ情報
        ''' </summary>
        Private myDetailCounterInfo As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CDetailCounterInfo
        ''' <summary>
        ''' Like the lists, a single counter object is replaced by its own Copy during Copy, so the
        ''' copy does not hold this instance's object.
        ''' </summary>
        Public Property DetailCounterInfo() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CDetailCounterInfo
            Get
                Return Me.myDetailCounterInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CDetailCounterInfo)
                Me.myDetailCounterInfo = value
            End Set
        End Property

        ''' <summary>
        ''' エコインデックス
        ''' </summary>
        Private myEcoIndex As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CEcoIndex
        ''' <summary>
        ''' This is last in the comparison order, so its Equals runs only when every other member
        ''' has already matched.
        ''' </summary>
        Public Property EcoIndex() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CEcoIndex
            Get
                Return Me.myEcoIndex
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CEcoIndex)
                Me.myEcoIndex = value
            End Set
        End Property

        ''' <summary>
        ''' コピー関数。
        ''' </summary>
        ''' <returns>インスタンスコピー</returns>
        Public Function Copy() As CDeviceCounterInfo
            ' Each assignment replaces the new objInfo member created by the field initializers
            ' with a copy of this instance's member. Those empty defaults are discarded.
            Dim objInfo As New CDeviceCounterInfo
            With objInfo
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .PaperSheetInfo = Me.PaperSheetInfo.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
                .EcoIndex = Me.EcoIndex.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 等価関数。
        ''' </summary>
        ''' <param name="objInfo">比較インスタンス</param>
        ''' <returns>True:等価、False:非等価</returns>
        Public Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            ' objInfo must be non-Nothing. The first False ends the method, so a mismatch in
            ' TotalCounterInfoList means no other member is compared.
            With objInfo
                If Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) = False Then
                    Return False
                End If

                If Me.PaperSheetInfo.Equals(.PaperSheetInfo) = False Then
                    Return False
                End If

                If Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) = False Then
                    Return False
                End If
                If Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) = False Then
                    Return False
                End If
                If Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) = False Then
                    Return False
                End If
                If Me.DetailCounterInfo.Equals(.DetailCounterInfo) = False Then
                    Return False
                End If
                If Me.EcoIndex.Equals(.EcoIndex) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
