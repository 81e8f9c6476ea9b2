' Provides a typed list of scan and fax counter entries built on CollectionBase. Copy duplicates
' each entry through its own Copy, and Equals checks the count first and then the entries by
' position. GetByType maps an ETotalScanFaxCounterType member to its name string and returns the
' count of the first entry whose Type matches that string.
Namespace AdminInfo.Counter
#Region " CScanFaxCounterInfoList "
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Counter")> _
Public Class CScanFaxCounterInfoList
    Inherits System.Collections.CollectionBase


    ''' <summary>
    ''' Reads and writes go straight to the underlying ArrayList, so an index below 0 or at Count or
    ''' above throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
        Get
            Return CType(List(index), Parameter.CScanFaxCounterInfo)
        End Get
        Set(ByVal Value As Parameter.CScanFaxCounterInfo)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the zero-based position of the appended entry; for example, adding to a list of
    ''' three returns 3.
    ''' </summary>
    Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer

        Return List.Add(value)

    End Function

    Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer

        Return List.IndexOf(value)

    End Function

    ''' <summary>
    ''' index may range from 0 to Count inclusive; inserting at Count appends.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)

        List.Insert(index, value)

    End Sub

    Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)

        List.Remove(value)

    End Sub

    Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean

        Return List.Contains(value)

    End Function


    ' メソッド
    Public Function Copy() As CScanFaxCounterInfoList
        Dim objTo As New CScanFaxCounterInfoList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            objTo.Add(Me.Item(i).Copy)
        Next
        Return objTo
    End Function
    ''' <summary>
    ''' A Nothing argument or a different Count returns False before any entry is touched, so an
    ''' empty list equals only another empty list.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        Dim i As Integer

        For i = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
        Next
        Return True
    End Function
    ''' <summary>
    ''' The match is ordinal and case-sensitive, so FaxSend matches only an entry whose Type is
    ''' exactly "FaxSend". Its Count text must parse as a 64-bit integer, or Convert.ToInt64 throws.
    ''' If no entry matches, -1 is returned.
    ''' </summary>
    Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Int64
        Dim stype As String = _Type.ToString
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Me.Item(i).Type.Equals(stype) = True Then
                Return Convert.ToInt64(Me.Item(i).Count)
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' トータルカウンター取得 Type種別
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
    End Enum

End Class
#End Region
End Namespace
