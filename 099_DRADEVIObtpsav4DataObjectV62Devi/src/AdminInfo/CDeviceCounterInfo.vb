' Groups a device's counter data and is serialized under the DataObjectV62.Device.AdminInfo XML
' namespace. It holds total, copy, print and scan/fax counter lists, detailed counters, an eco
' index and paper sheet counts. Every member is created at construction, so none is Nothing on a
' new instance. Copy builds a new instance and replaces each member with that member's own Copy.
' Equals calls each member's Equals in turn and stops at the first difference. Both walk the same
' seven members, so a new member has to be added to both methods to be copied and compared.
Imports System.Xml.Serialization
Namespace AdminInfo

    ''' <summary>
    ''' カウンタ情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo
        ''' <summary>
        ''' Each member is created here along with the object. The setters below store the given
        ''' reference as-is, so an object assigned from outside stays shared with the caller.
        ''' </summary>
        Private myTotalCounterInfoList As Counter.CTotalCounterInfoList = New Counter.CTotalCounterInfoList
        Private myCopyCounterInfoList As Counter.CCopyCounterInfoList = New Counter.CCopyCounterInfoList
        Private myPrintCounterInfoList As Counter.CPrintCounterInfoList = New Counter.CPrintCounterInfoList
        Private myScanFaxCounterInfoList As Counter.CScanFaxCounterInfoList = New Counter.CScanFaxCounterInfoList
        Private myDetailCounterInfo As Counter.CDetailCounterInfo = New Counter.CDetailCounterInfo
        Private myEcoIndex As Counter.CEcoIndex = New Counter.CEcoIndex
        Private myPaperSheetInfo As CPaperSheetInfo = New CPaperSheetInfo()

        '-- プロパティ ----------------------
        ''' <summary>
        ''' 総使用枚数情報リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
            Set(ByVal value As Counter.CTotalCounterInfoList)
                ' There is no Nothing check here. Assigning Nothing makes a later Copy or Equals
                ' call fail when it reaches this member.
                myTotalCounterInfoList = value
            End Set
            Get
                Return myTotalCounterInfoList
            End Get
        End Property

        ''' <summary>
        ''' 用紙枚数情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperSheetInfo() As CPaperSheetInfo
            Set(ByVal value As CPaperSheetInfo)
                myPaperSheetInfo = value
            End Set
            Get
                Return myPaperSheetInfo
            End Get
        End Property

        ''' <summary>
        ''' コピーカウンタ情報リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
            Set(ByVal value As Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = value
            End Set
            Get
                Return myCopyCounterInfoList
            End Get
        End Property


        ''' <summary>
        ''' 印刷カウンタ情報リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
            Set(ByVal value As Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = value
            End Set
            Get
                Return myPrintCounterInfoList
            End Get
        End Property

        ''' <summary>
        ''' スキャンFAXカウンタ情報リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
            Set(ByVal value As Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = value
            End Set
            Get
                Return myScanFaxCounterInfoList
            End Get
        End Property


        ''' <summary>
        ''' 詳細カウンタ情報リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
            Set(ByVal value As Counter.CDetailCounterInfo)
                myDetailCounterInfo = value
            End Set
            Get
                Return myDetailCounterInfo
            End Get
        End Property


        ''' <summary>
        ''' ECOインデックス情報リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EcoIndex() As Counter.CEcoIndex
            Set(ByVal value As Counter.CEcoIndex)
                myEcoIndex = value
            End Set
            Get
                Return myEcoIndex
            End Get
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作る
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceCounterInfo
            ' The new instance's default members are replaced one by one below. The copy therefore
            ' shares no member with this object, as long as each member's Copy returns a new
            ' object.
            Dim wTarget As CDeviceCounterInfo = New CDeviceCounterInfo

            With wTarget
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy()
                .PaperSheetInfo = Me.PaperSheetInfo.Copy()
                ' Without the Me prefix, CopyCounterInfoList still refers to this instance's
                ' property, so this line copies the same way as the lines around it.
                .CopyCounterInfoList = CopyCounterInfoList.Copy()
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy()
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy()
                .DetailCounterInfo = Me.DetailCounterInfo.Copy()
                .EcoIndex = Me.EcoIndex.Copy()
            End With

            Return wTarget
        End Function
        ''' <summary>
        ''' 等しいかどうか
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            ' objInfo must not be Nothing, and neither may any member on this side, since each one
            ' is dereferenced directly. Members are checked in the same order Copy lists them, and
            ' the first mismatch returns False.
            Dim wOtherPart As CDeviceCounterInfo = objInfo

            ' The counter lists are compared by their own Equals overloads, which decide how
            ' counts, items and order are matched.
            If Not (Me.TotalCounterInfoList.Equals(wOtherPart.TotalCounterInfoList)) Then
                Return (False)
            End If
            If Not (Me.PaperSheetInfo.Equals(wOtherPart.PaperSheetInfo)) Then
                Return (False)
            End If
            If Not (Me.CopyCounterInfoList.Equals(wOtherPart.CopyCounterInfoList)) Then
                Return (False)
            End If
            If Not (Me.PrintCounterInfoList.Equals(wOtherPart.PrintCounterInfoList)) Then
                Return (False)
            End If
            If Not (Me.ScanFaxCounterInfoList.Equals(wOtherPart.ScanFaxCounterInfoList)) Then
                Return (False)
            End If
            If Not (Me.DetailCounterInfo.Equals(wOtherPart.DetailCounterInfo)) Then
                Return (False)
            End If
            If Not (Me.EcoIndex.Equals(wOtherPart.EcoIndex)) Then
                Return (False)
            End If

            wOtherPart = Nothing

            ' This return is reached only when all seven members have compared equal.
            Return (True)
        End Function

    End Class
End Namespace
