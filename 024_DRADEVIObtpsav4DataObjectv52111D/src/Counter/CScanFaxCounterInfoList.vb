' A typed, ordered collection of scan and fax counter entries on CollectionBase, with a deep Copy,
' a position-by-position Equals and a lookup of a counter by type name. GetByType converts the
' enum member to its name, returns the first matching entry's Count as a 64-bit number and returns
' -1 when no Type matches.
Imports System.Xml.Serialization

Namespace Counter

    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' The index must lie in 0 to Count - 1; any other index makes CollectionBase raise
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) _
                As Parameter.CScanFaxCounterInfo
            Get
                Return List(index)
            End Get
            Set(ByVal Value As Parameter.CScanFaxCounterInfo)
                List(index) = Value
            End Set
        End Property

        Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove use Object.Equals, which compares references here, so an
        ''' equal copy is not found.
        ''' </summary>
        Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            List.Remove(value)
        End Sub

        Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each member name is matched case-sensitively against entry Type strings; for example,
        ''' DocxOcrOn looks for an entry whose Type is exactly "DocxOcrOn".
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
        End Enum

        Public Function Copy() As CScanFaxCounterInfoList
            Dim wObj As New CScanFaxCounterInfoList

            Dim i As Integer
            For i = 0 To Count - 1
                ' Deep copy: each entry is duplicated through its own Copy before being added, so
                ' editing the copy leaves this list unchanged.
                wObj.Add(Item(i).Copy)
            Next

            Return wObj
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different Count. Otherwise each position is compared, so
        ''' the same entries in a different order are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If Not objInfo.Count = Count Then
                Return False
            End If


            Dim i As Integer
            For i = 0 To Count - 1
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next i

            Return True
        End Function

        ''' <summary>
        ''' Example: entries (FaxSend, "12") and (FaxSend, "30") give GetByType(FaxSend) = 12,
        ''' because the first match wins. An empty Count makes Convert.ToInt64 throw
        ''' FormatException, and a missing type gives -1.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            Dim targetType As String = _Type.ToString
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me.Item(i).Type.Equals(targetType) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function


    End Class


End Namespace
