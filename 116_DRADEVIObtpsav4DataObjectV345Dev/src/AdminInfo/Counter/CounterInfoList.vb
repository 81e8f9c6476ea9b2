' Four near-identical typed collections built on CollectionBase, one each for copy, print,
' scan/fax and total counters. Each one has an enum naming the counter kinds it can look up. Each
' offers typed list access, a deep Copy, an order-sensitive Equals, and GetByType, which turns an
' enum member into its name and returns the parsed Count of the first element whose Type string
' matches. The public Add and the Integer indexer are what XmlSerializer needs to read and write
' these classes as collections.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    ''' <summary>
    ''' Typed list of copy counter records, each kept as a Type name and a Count string.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits CollectionBase

#Region " 列挙定数 "
        ''' <summary>
        ''' Members are matched by name, not by number: GetByType compares each element's Type with
        ''' the member's ToString. Renaming a member changes which counter it finds, while
        ''' reordering the members does not.
        ''' </summary>
        Public Enum ETotalCopyCounterType
            BwTotal
            FullColorTotal
            MonoColorTotal
            BiColorTotal
            Total
            BwLarge
            FullColorLarge
            MonoColorLarge
            BiColorLarge
        End Enum
#End Region

        ''' <summary>
        ''' Reads and writes go through CollectionBase.List. An out-of-range index throws
        ''' ArgumentOutOfRangeException, and assigning Nothing throws ArgumentNullException from the
        ''' default OnValidate.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
            Get
                Return CType(List(index), Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CCopyCounterInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position of the new element, which is Count minus one after the call. A
        ''' Nothing value is rejected by CollectionBase validation.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' The search goes through ArrayList, which uses Object.Equals. The element's typed Equals
        ''' overload does not override that, so only the same instance is found, not an equal-valued
        ''' copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CCopyCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Matches by reference like IndexOf. CollectionBase throws ArgumentException when that
        ''' instance is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As Parameter.CCopyCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CCopyCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Every element goes through its own Copy, so the result shares no element objects with
        ''' this list.
        ''' </summary>
        Public Function Copy() As CCopyCounterInfoList
            Dim cpy As New CCopyCounterInfoList
            For intCnt As Integer = 0 To Count - 1
                cpy.Add(Me.Item(intCnt).Copy)
            Next
            Return cpy
        End Function
        ''' <summary>
        ''' Returns False for Nothing or a different count before comparing any elements. Elements
        ''' are then compared by position, so entries Total then BwTotal do not equal BwTotal then
        ''' Total.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                ' Calls the element's typed Equals, which requires both the Type and Count strings
                ' to match exactly, case included.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Example: an element with Type "BwLarge" and Count "1500" makes GetByType(BwLarge) return
        ''' 1500. If several elements share a Type, the first one wins. If none match, -1 comes
        ''' back, which looks the same as a stored Count of "-1".
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            Dim strType As String = _Type.ToString()
            For i As Integer = 0 To Me.Count - 1
                ' The comparison is ordinal and case-sensitive, so "bwtotal" does not match
                ' BwTotal. A Type of Nothing raises NullReferenceException here.
                If (Me.Item(i).Type.Equals(strType)) Then
                    ' Convert.ToInt64 parses the stored text. A Count of Nothing yields 0, an
                    ' empty or non-numeric string throws FormatException, and a value too large
                    ' for Long throws OverflowException.
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function
    End Class

    ''' <summary>
    ''' Typed list of print counter records, with the same Add, lookup, Copy and Equals behaviour as
    ''' the copy counter list.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits CollectionBase

#Region " 列挙定数 "
        ''' <summary>
        ''' Follows the same name-matching rule. There is no MonoColor member here, so a print entry
        ''' with that Type cannot be reached through GetByType.
        ''' </summary>
        Public Enum ETotalPrintCounterType
            BwTotal
            FullColorTotal
            BiColorTotal
            Total
            BwLarge
            FullColorLarge
            BiColorLarge
        End Enum
#End Region

        Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                Return CType(List(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPrintCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CPrintCounterInfoList
            Dim cpy As New CPrintCounterInfoList
            For intCnt As Integer = 0 To Count - 1
                cpy.Add(Me.Item(intCnt).Copy)
            Next
            Return cpy
        End Function
        ''' <summary>
        ''' Order-sensitive, pairwise comparison. Nothing or a count mismatch gives False at once.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Returns the first matching Type's Count parsed to Long, or -1 when no element matches.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            Dim strType As String = _Type.ToString()
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).Type.Equals(strType)) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function
    End Class

    ''' <summary>
    ''' Typed list of scan and fax counter records, with the same collection behaviour as the other
    ''' counter lists.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits CollectionBase

#Region " 列挙定数 "
        ''' <summary>
        ''' Names must equal the Type strings exactly; for example, FaxReceive only matches an
        ''' element whose Type is "FaxReceive".
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            DocumentReadTotal
            DocumentReadLarge
            FaxReceive
            FaxSend
            PrintTotal
            FaxPrintTotal
            ScanPrintBwTotal
            ScanPrintColorTotal
            PrintLarge
            ScanPrintBwLarge
            ScanPrintColorLarge
        End Enum
#End Region

        Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                Return CType(List(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CScanFaxCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CScanFaxCounterInfoList
            Dim cpy As New CScanFaxCounterInfoList
            For intCnt As Integer = 0 To Count - 1
                cpy.Add(Me.Item(intCnt).Copy)
            Next
            Return cpy
        End Function
        ''' <summary>
        ''' Two lists are equal only when every position holds records with identical Type and Count
        ''' strings.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' The first match wins, and an unparsable Count throws instead of returning -1.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            Dim strType As String = _Type.ToString()
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).Type.Equals(strType)) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function
    End Class

    ''' <summary>
    ''' Typed list of total counter records. Its Total entry is found only in this list, apart from
    ''' the Total members of the other enums.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits CollectionBase

#Region " 列挙定数 "
        ''' <summary>
        ''' Members are looked up by name through ToString, so each one must match the stored Type
        ''' text exactly.
        ''' </summary>
        Public Enum ETotalCounterType2
            Total
            DuplexTotal
            Document
            Paper
            TotalLarge
        End Enum
#End Region


        Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
            Get
                Return CType(List(index), Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CTotalCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CTotalCounterInfoList
            Dim cpy As New CTotalCounterInfoList
            For intCnt As Integer = 0 To Count - 1
                cpy.Add(Me.Item(intCnt).Copy)
            Next
            Return cpy
        End Function
        ''' <summary>
        ''' Compares position by position after the Nothing and count checks.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' The same lookup as the other lists: ordinal name match, first hit, Count parsed to Long,
        ''' -1 when absent.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            Dim strType As String = _Type.ToString()
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).Type.Equals(strType)) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function
    End Class
End Namespace
