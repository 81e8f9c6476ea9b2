' Keeps scan and fax counters as a typed list of CScanFaxCounterInfo, with copying, ordered
' comparison and lookup by counter kind. Reads are cast back from the protected List of
' CollectionBase, and Copy and Equals call each element's own Copy and Equals. GetByType turns a
' nested ETotalScanFaxCounterType member into its name and returns the Count of the first element
' whose Type text equals it.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV61.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CScanFaxCounterInfo
            Get
                Return CType(List(index), CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As CScanFaxCounterInfo)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CScanFaxCounterInfo) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CScanFaxCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CScanFaxCounterInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CScanFaxCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function
#Region "Sub"
        Public Function Copy() As CScanFaxCounterInfoList
            Dim objInfo As New CScanFaxCounterInfoList
            Dim i As Integer
            For i = 0 To Count - 1
                ' The copy keeps the element order, so position i of the result comes from
                ' position i here.
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean

            ' A missing argument compares unequal instead of throwing, which differs from the
            ' single-object Equals methods elsewhere in these types.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Count - 1
                ' Position by position: the same counters in another order are unequal, and every
                ' element of objInfo must be set.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
        ''' <summary>
        ''' Returns -1 when no element matches. For example, if no element carries Type FaxSend,
        ''' GetByType(FaxSend) runs through the whole list and returns -1. When Types repeat, the
        ''' earliest element wins.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            Dim cST As String = _Type.ToString
            Dim i As Integer
            For i = 0 To Count - 1
                ' The match is exact and case-sensitive, so an element typed NetworkFaxSendBwTotal
                ' is not found by NetworkFaxSendBWTotal.
                If Me.Item(i).Type.Equals(cST) Then
                    Return Me.Item(i).Count
                End If
            Next
            Return -1
        End Function
#End Region
#Region "Type"
        ''' <summary>
        ''' Members are compared by name only, so a new counter kind needs a member whose name
        ''' equals the element Type text exactly, including letter case.
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            DocumentReadTotal
            DocumentReadLarge
            FaxReceive
            FaxSend
            ScanPrintBwTotal
            ScanPrintColorTotal
            ScanPrintBwLarge
            ScanPrintColorLarge
            DocxOcrOff
            DocxOcrOn
            XlsxOcrOff
            XlsxOcrOn
            PptxOcrOff
            PptxOcrOn
            NetworkFaxSendBWTotal
            NetworkFaxSendColorTotal
            ScanSendBWTotal
            ScanSendColorTotal
        End Enum
#End Region
    End Class
End Namespace
