' Stores CTotalCounterInfo records in a typed CollectionBase list that XmlSerializer fills through
' Add and the Item indexer, and adds a lookup that turns a record's Count text into a number.
' GetByType takes an ETotalCounterType2 value, uses its member name as the key, and reads the
' first record whose Type matches. Copy clones each record in order; equals compares length and
' then records by position.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.Utility

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
<Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter")> _
Public Class CTotalCounterInfoList
    Inherits System.Collections.CollectionBase

#Region "List Method"

    Default Public Property Item(ByVal index As Integer) As CTotalCounterInfo
        Get
            Return CType(List(index), CTotalCounterInfo)
        End Get
        Set(ByVal Value As CTotalCounterInfo)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CTotalCounterInfo) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CTotalCounterInfo) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CTotalCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CTotalCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CTotalCounterInfo) As Boolean
        Return (List.Contains(value))
    End Function
#End Region

#Region " Copy Method "
    Public Function Copy() As CTotalCounterInfoList
        Dim obj As New CTotalCounterInfoList
        For i As Integer = 0 To Me.Count - 1
            obj.Add(Me.Item(i).Copy)
        Next
        Return obj
    End Function
#End Region

#Region " Equals method "
    Public Overloads Function equals(ByVal objInfo As Counter.CTotalCounterInfoList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False

        For index = 0 To Me.Count - 1
            ' Resolves to CTotalCounterInfo's typed equals overload, so records compare by Type
            ' and Count text rather than by reference; the same records in another order make the
            ' lists unequal.
            If Not objInfo.Item(index).Equals(Me.Item(index)) Then Return False
        Next
        Return True
    End Function
#End Region

#Region " GetByType method "
    ''' <summary>
    ''' For ETotalCounterType2.DuplexTotal the key is "DuplexTotal"; the first record with Type
    ''' "DuplexTotal" and Count "1500" yields 1500. Returns -1 when no Type matches. Convert.ToInt64
    ''' throws FormatException for non-numeric Count text and OverflowException beyond the Long
    ''' range.
    ''' </summary>
    Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
        Dim ts As String = _Type.ToString
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).Type.Equals(ts) Then Return Convert.ToInt64(Me.Item(i).Count)
        Next
        Return -1
    End Function
#End Region

    ''' <summary>
    ''' Matching goes by member name, so renaming a member changes which Type text it finds, while
    ''' reordering the members does not.
    ''' </summary>
    Public Enum ETotalCounterType2
        Total
        DuplexTotal
        Document
        Paper
        TotalLarge
        PrintPageTotal
        PaperSizeA3
        PaperSizeA4
        PaperSizeB4
        PaperSizeB5
        PaperSizeStatement
        PaperSizeLetter
        PaperSizeLegal
        PaperSizeLedger
        PaperSizeLong
        PaperSizeOther
        Nin12in1
        Nin14in1
        Nin1Other
        PaperTypeNormal
        PaperTypeNotDuplex
        PaperTypeUser
        PaperTypeOther
    End Enum

End Class
End Namespace
