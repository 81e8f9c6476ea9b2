' Keeps an ordered, typed list of CScanFaxCounterInfo entries built on CollectionBase and adds a
' lookup by scan and fax counter type. GetByType turns an ETotalScanFaxCounterType member into its
' name, scans the entries in index order and returns the Count of the first entry whose Type
' equals that name, or -1. Copy builds a new list from each entry's Copy, and Equals compares
' lists by length and then entry by entry in position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter

    ''' <summary>
    ''' Column ScanFaxCounterInfoList
    ''' </summary>
    <XmlTypeAttribute(NameSpace:="DataObjectV54.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits CollectionBase

#Region "Definition"
        ''' <summary>
        ''' Fourteen scan and fax counter kinds, with an Off and On member for each of three
        ''' document formats. Each name must appear verbatim as an entry's Type for GetByType to
        ''' find it.
        ''' </summary>
        Enum ETotalScanFaxCounterType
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
        End Enum

#End Region

#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Properties"

        Default Public Property Item(ByVal index As Integer) As CScanFaxCounterInfo
            Get
                ' The cast holds for items added through the typed members, which store only
                ' CScanFaxCounterInfo; an index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return DirectCast(List.Item(index), CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As CScanFaxCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Add Method
        ''' </summary>
        Public Function Add(ByVal value As CScanFaxCounterInfo) As Integer
            ' Returns the zero-based position of the new entry; Nothing is rejected by
            ' CollectionBase validation.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf Method
        ''' </summary>
        Public Function IndexOf(ByVal value As CScanFaxCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert Method
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CScanFaxCounterInfo)
            ' Valid indexes run from 0 to Count inclusive, and Count appends the entry.
            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' Remove Method
        ''' </summary>
        Public Sub Remove(ByVal value As CScanFaxCounterInfo)
            ' Removing an entry that is not in the list throws ArgumentException.
            List.Remove(value)

        End Sub

        ''' <summary>
        ''' Contains Method
        ''' </summary>
        Public Function Contains(ByVal value As CScanFaxCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfoList

            Dim objInfo As New CScanFaxCounterInfoList
            For i As Integer = 0 To Me.Count - 1 Step 1
                ' Each entry is added through its own Copy, keeping the original order.
                objInfo.Add(Me.Item(i).Copy())
            Next
            Return objInfo

        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Different lengths return False immediately, and two empty lists return True.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1 Step 1

                ' The comparison is positional, so reordering entries makes otherwise identical
                ' lists unequal.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If

            Next

            Return True

        End Function

        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            ' For example, ETotalScanFaxCounterType.XlsxOcrOn gives the search string "XlsxOcrOn".
            Dim objString As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1 Step 1
                ' String.Equals here is ordinal and case-sensitive, so "xlsxocron" does not match;
                ' with duplicate types only the first entry's count is returned.
                If Me.Item(i).Type.Equals(objString) = True Then
                    Return Me.Item(i).Count
                End If
            Next
            ' -1 signals that no entry had the requested Type, so callers must not add it into
            ' totals as a count.
            Return -1
        End Function


#End Region

    End Class

End Namespace
