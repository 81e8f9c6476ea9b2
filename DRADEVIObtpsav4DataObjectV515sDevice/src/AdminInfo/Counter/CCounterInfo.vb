' Holds device counter readings as XML-serializable data objects: each reading is a string Type
' (or, for paper sizes, a SizeCode) paired with a string Count. The readings sit in typed
' CollectionBase lists. Every list offers the same trio: Copy builds a deep copy by calling each
' element's Copy, Equals compares element by element in list order, and GetByType looks up a
' reading by an enum member's name and returns its Count as a Long, or -1 when no entry matches.
' CDetailCounterInfo bundles a by-size list and a mode list and forwards Copy and Equals to them.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter

''' <summary>
''' The XmlType namespace sets the XML namespace that XmlSerializer gives this type, so changing it
''' changes the serialized form that existing data must match.
''' </summary>
<XmlType(Namespace := "DataObjectV515s.Device.AdminInfo.Counter")> _
Public Class CDetailCounterInfo

    ''' <summary>
    ''' Both lists start out as empty instances rather than Nothing, so Copy and Equals on a fresh
    ''' object can call into them without a null check; only assigning Nothing through a setter
    ''' removes that guarantee.
    ''' </summary>
    Private myBySizeCounterInfoList As New CBySizeCounterInfoList
    Private myModeCounterInfoList As New CModeCounterInfoList
    ''' <summary>
    ''' The setter stores the given list by reference, so later changes to that list object show up
    ''' here too; use Copy when an independent snapshot is needed.
    ''' </summary>
    Public Property BySizeCounterInfoList() As CBySizeCounterInfoList
        Get
            Return myBySizeCounterInfoList
        End Get
        Set(ByVal Value As CBySizeCounterInfoList)
            myBySizeCounterInfoList = Value
        End Set
    End Property
    Public Property ModeCounterInfoList() As CModeCounterInfoList
        Get
            Return myModeCounterInfoList
        End Get
        Set(ByVal Value As CModeCounterInfoList)
            myModeCounterInfoList = Value
        End Set
    End Property

    ''' <summary>
    ''' Deep copy: each list's Copy creates new element objects, so editing the copy's entries
    ''' leaves this instance unchanged.
    ''' </summary>
    Public Function Copy() As CDetailCounterInfo
        Dim retValue As New CDetailCounterInfo
        With retValue
            .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
            .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
        End With
        Return retValue
    End Function

    ''' <summary>
    ''' This overload takes a CDetailCounterInfo and does not override Object.Equals, so collection
    ''' lookups and hashing still use reference identity. The argument must not be Nothing, because
    ''' its members are read without a check.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
        With objInfo
            ' The list Equals returns False when the other side's list is Nothing, and it also
            ' returns False when the lists hold the same entries in a different order.
            If Not Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then
                Return False
            End If
            If Not Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

''' <summary>
''' Copy counters, keyed by a Type string whose expected values are the member names of
''' ETotalCopyCounterType.
''' </summary>
<XmlType(NameSpace := "DataObjectV515s.Device.AdminInfo.Counter")> _
Public Class CCopyCounterInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' Only the member names matter, because GetByType matches with ToString; the numeric values
    ''' are never compared, so renaming a member changes which stored Type string it finds.
    ''' </summary>
    Public Enum ETotalCopyCounterType
        BwTotal = 0
        FullColorTotal = 1
        MonoColorTotal = 2
        BiColorTotal = 3
        BwLarge = 4
        FullColorLarge = 5
        MonoColorLarge = 6
        BiColorLarge = 7
    End Enum

    ''' <summary>
    ''' The indexer casts the stored object back to CCopyCounterInfo, and XmlSerializer relies on
    ''' this typed indexer together with Add to read and write the collection's items.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CCopyCounterInfo
        Get
            Return CType(List(index), CCopyCounterInfo)
        End Get
        Set(ByVal Value As CCopyCounterInfo)
            List(index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the index at which the element was appended, which is always the previous Count.
    ''' </summary>
    Public Function Add(ByVal value As CCopyCounterInfo) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' IndexOf, Remove and Contains compare by Object.Equals, which these element classes do not
    ''' override, so they find only the very same instance and never a field-wise equal copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As CCopyCounterInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CCopyCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CCopyCounterInfo) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' The result holds new element objects built in the same order, so Equals on the original and
    ''' the copy returns True right after copying.
    ''' </summary>
    Public Function Copy() As CCopyCounterInfoList
        Dim retValue As New CCopyCounterInfoList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' Every element must be non-Nothing here, because Copy is called on each one.
            retValue.Add(Me.Item(i).Copy)
        Next
        Return retValue
    End Function

    ''' <summary>
    ''' Two lists are equal only if they have the same length and each pair at the same position
    ''' matches on Type and Count. Order matters, and duplicates count separately.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' Because the argument is typed as CCopyCounterInfo, this call binds to the element's
            ' field-wise Equals overload and not to Object.Equals.
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Linear scan in which the first entry whose Type matches wins. Example: with entries
    ''' (BwTotal, "1200") and (FullColorTotal, "35"), GetByType(FullColorTotal) returns 35, and
    ''' GetByType(BiColorLarge) returns -1.
    ''' </summary>
    Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long

        ' Enum ToString yields the member name, such as "BwLarge", and String.Equals then compares
        ' it ordinally and case-sensitively against each stored Type.
        Dim compareValue As String = _Type.ToString

        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Me.Item(i).Type.Equals(compareValue) Then
                ' The conversion happens only at lookup time. A Count such as "42" becomes 42,
                ' while a non-numeric or empty Count makes Convert.ToInt64 throw a FormatException
                ' instead of falling through to -1.
                Return Convert.ToInt64(Me.Item(i).Count)
            End If
        Next

        ' -1 signals that no entry with the requested Type exists.
        Return -1

    End Function

End Class

''' <summary>
''' Same collection pattern as the copy list, for total counters whose Type strings are expected to
''' match the ETotalCounterType2 member names.
''' </summary>
<XmlType(NameSpace := "DataObjectV515s.Device.AdminInfo.Counter")> _
Public Class CTotalCounterInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' As with the other enums, GetByType uses only the member names, so they must match the stored
    ''' Type strings exactly, including case.
    ''' </summary>
    Public Enum ETotalCounterType2
        Total = 0
        DuplexTotal = 1
        Document = 2
        Paper = 3
        TotalLarge = 4
    End Enum

    Default Public Property Item(ByVal index As Integer) As CTotalCounterInfo
        Get
            Return CType(List(index), CTotalCounterInfo)
        End Get
        Set(ByVal Value As CTotalCounterInfo)
            List(index) = Value
        End Set
    End Property
    Public Function Add(ByVal value As CTotalCounterInfo) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CTotalCounterInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CTotalCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CTotalCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CTotalCounterInfo) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Copy() As CTotalCounterInfoList
        Dim retValue As New CTotalCounterInfoList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            retValue.Add(Me.Item(i).Copy)
        Next
        Return retValue
    End Function

    Public Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' First match wins. Example: with entries (Total, "5000") and (DuplexTotal, "800"),
    ''' GetByType(Total) returns 5000, and GetByType(Paper) returns -1 when no Paper entry is
    ''' present.
    ''' </summary>
    Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long

        Dim compareValue As String = _Type.ToString

        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' The match is ordinal and case-sensitive, so a stored Type of "total" would not match
            ' the enum name "Total".
            If Me.Item(i).Type.Equals(compareValue) Then
                Return Convert.ToInt64(Me.Item(i).Count)
            End If
        Next

        Return -1

    End Function

End Class

''' <summary>
''' Print counters, following the same Item, Copy, Equals and GetByType pattern as the copy list.
''' </summary>
<XmlType(NameSpace := "DataObjectV515s.Device.AdminInfo.Counter")> _
Public Class CPrintCounterInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' This enum has six members and no MonoColor entries, so a stored Type such as
    ''' "MonoColorTotal" can never be reached through GetByType here.
    ''' </summary>
    Public Enum ETotalPrintCounterType
        BwTotal = 0
        FullColorTotal = 1
        BiColorTotal = 2
        BwLarge = 3
        FullColorLarge = 4
        BiColorLarge = 5
    End Enum

    Default Public Property Item(ByVal index As Integer) As CPrintCounterInfo
        Get
            Return CType(List(index), CPrintCounterInfo)
        End Get
        Set(ByVal Value As CPrintCounterInfo)
            List(index) = Value
        End Set
    End Property
    Public Function Add(ByVal value As CPrintCounterInfo) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CPrintCounterInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CPrintCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CPrintCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CPrintCounterInfo) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Copy() As CPrintCounterInfoList
        Dim retValue As New CPrintCounterInfoList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            retValue.Add(Me.Item(i).Copy)
        Next
        Return retValue
    End Function

    Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the Count of the first entry whose Type equals the enum name, parsed to Long, and -1
    ''' when none matches.
    ''' </summary>
    Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long

        Dim compareValue As String = _Type.ToString

        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Me.Item(i).Type.Equals(compareValue) Then
                Return Convert.ToInt64(Me.Item(i).Count)
            End If
        Next

        Return -1

    End Function

End Class

''' <summary>
''' Scan and fax counters, using the same pattern as the other typed counter lists.
''' </summary>
<XmlType(NameSpace := "DataObjectV515s.Device.AdminInfo.Counter")> _
Public Class CScanFaxCounterInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' The member names, such as "FaxSend", are the exact strings that GetByType looks for in each
    ''' element's Type.
    ''' </summary>
    Public Enum ETotalScanFaxCounterType
        DocumentReadTotal = 0
        DocumentReadLarge = 1
        FaxReceive = 2
        FaxSend = 3
        ScanPrintBwTotal = 4
        ScanPrintColorTotal = 5
        ScanPrintBwLarge = 6
        ScanPrintColorLarge = 7
    End Enum

    Default Public Property Item(ByVal index As Integer) As CScanFaxCounterInfo
        Get
            Return CType(List(index), CScanFaxCounterInfo)
        End Get
        Set(ByVal Value As CScanFaxCounterInfo)
            List(index) = Value
        End Set
    End Property
    Public Function Add(ByVal value As CScanFaxCounterInfo) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CScanFaxCounterInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CScanFaxCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CScanFaxCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CScanFaxCounterInfo) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Copy() As CScanFaxCounterInfoList
        Dim retValue As New CScanFaxCounterInfoList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            retValue.Add(Me.Item(i).Copy)
        Next
        Return retValue
    End Function

    Public Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Example: an entry (FaxReceive, "17") makes GetByType(FaxReceive) return 17. A missing entry
    ''' gives -1, and a Count that is not an integer string throws during conversion.
    ''' </summary>
    Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long

        Dim compareValue As String = _Type.ToString

        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Me.Item(i).Type.Equals(compareValue) Then
                Return Convert.ToInt64(Me.Item(i).Count)
            End If
        Next

        Return -1

    End Function

End Class

End Namespace

Namespace AdminInfo.Counter.Parameter

''' <summary>
''' One per-size reading. Besides Count, it carries Index, SizeCode and PaperType strings, and all
''' four take part in Equals and Copy.
''' </summary>
<XmlType(Namespace := "DataObjectV515s.Device.AdminInfo.Counter.Parameter")> _
Public Class CBySizeCounterInfo

    ''' <summary>
    ''' Each field starts as an empty string rather than Nothing, so Equals can call String.Equals
    ''' on Me's fields without a null check unless a setter assigns Nothing.
    ''' </summary>
    Private myIndex As String = ""
    Private mySizeCode As String = ""
    Private myPaperType As String = ""
    ''' <summary>
    ''' Count is kept as text exactly as set or deserialized; it is turned into a number only by the
    ''' list's GetByType.
    ''' </summary>
    Private myCount As String = ""
    Public Property Index() As String
        Get
            Return myIndex
        End Get
        Set(ByVal Value As String)
            myIndex = Value
        End Set
    End Property
    Public Property SizeCode() As String
        Get
            Return mySizeCode
        End Get
        Set(ByVal Value As String)
            mySizeCode = Value
        End Set
    End Property
    Public Property PaperType() As String
        Get
            Return myPaperType
        End Get
        Set(ByVal Value As String)
            myPaperType = Value
        End Set
    End Property
    Public Property Count() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

    ''' <summary>
    ''' Strings are immutable, so copying the references gives a fully independent copy.
    ''' </summary>
    Public Function Copy() As CBySizeCounterInfo
        Dim retValue As New CBySizeCounterInfo
        With retValue
            .Index = Me.Index
            .SizeCode = Me.SizeCode
            .PaperType = Me.PaperType
            .Count = Me.Count
        End With
        Return retValue
    End Function

    ''' <summary>
    ''' This is a field-wise overload, not an override of Object.Equals. All four fields must match
    ''' ordinally, and the argument must not be Nothing because its fields are read directly.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
        With objInfo
            If Not Me.Index.Equals(.Index) Then
                Return False
            End If
            If Not Me.SizeCode.Equals(.SizeCode) Then
                Return False
            End If
            If Not Me.PaperType.Equals(.PaperType) Then
                Return False
            End If
            If Not Me.Count.Equals(.Count) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

''' <summary>
''' A copy counter reading as a Type and Count string pair. Its Copy and Equals follow the same
''' field-wise pattern as the other pair classes.
''' </summary>
<XmlType(Namespace := "DataObjectV515s.Device.AdminInfo.Counter.Parameter")> _
Public Class CCopyCounterInfo

    ''' <summary>
    ''' Type defaults to an empty string, which never equals an enum name, so an unset entry is
    ''' never returned by GetByType.
    ''' </summary>
    Private myType As String = ""
    Private myCount As String = ""
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property
    Public Property Count() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

    Public Function Copy() As CCopyCounterInfo
        Dim retValue As New CCopyCounterInfo
        With retValue
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return retValue
    End Function

    ''' <summary>
    ''' Returns True only when both Type and Count match ordinally. For example, a Count of "010"
    ''' does not equal "10".
    ''' </summary>
    Public Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
        With objInfo
            If Not Me.Type.Equals(.Type) Then
                Return False
            End If
            If Not Me.Count.Equals(.Count) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

''' <summary>
''' A mode counter reading as a Type and Count pair. Its owning list has no GetByType, so mode
''' readings are found by index or by scanning Type.
''' </summary>
<XmlType(Namespace := "DataObjectV515s.Device.AdminInfo.Counter.Parameter")> _
Public Class CModeCounterInfo

    Private myType As String = ""
    Private myCount As String = ""
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property
    Public Property Count() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

    Public Function Copy() As CModeCounterInfo
        Dim retValue As New CModeCounterInfo
        With retValue
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return retValue
    End Function

    Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
        With objInfo
            If Not Me.Type.Equals(.Type) Then
                Return False
            End If
            If Not Me.Count.Equals(.Count) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

''' <summary>
''' A print counter reading, identical in shape to the copy reading. Equals compares Type, then
''' Count.
''' </summary>
<XmlType(Namespace := "DataObjectV515s.Device.AdminInfo.Counter.Parameter")> _
Public Class CPrintCounterInfo

    Private myType As String = ""
    Private myCount As String = ""
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property
    Public Property Count() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

    Public Function Copy() As CPrintCounterInfo
        Dim retValue As New CPrintCounterInfo
        With retValue
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return retValue
    End Function

    Public Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
        With objInfo
            If Not Me.Type.Equals(.Type) Then
                Return False
            End If
            If Not Me.Count.Equals(.Count) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

''' <summary>
''' A scan or fax counter reading as a Type and Count pair. Copy yields an independent object
''' because both fields are immutable strings.
''' </summary>
<XmlType(Namespace := "DataObjectV515s.Device.AdminInfo.Counter.Parameter")> _
Public Class CScanFaxCounterInfo

    Private myType As String = ""
    Private myCount As String = ""
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property
    Public Property Count() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

    Public Function Copy() As CScanFaxCounterInfo
        Dim retValue As New CScanFaxCounterInfo
        With retValue
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return retValue
    End Function

    Public Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
        With objInfo
            If Not Me.Type.Equals(.Type) Then
                Return False
            End If
            If Not Me.Count.Equals(.Count) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

''' <summary>
''' A total counter reading, the element type of CTotalCounterInfoList, with the same string-based
''' Type and Count as the other readings.
''' </summary>
<XmlType(Namespace := "DataObjectV515s.Device.AdminInfo.Counter.Parameter")> _
Public Class CTotalCounterInfo

    Private myType As String = ""
    Private myCount As String = ""
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property
    Public Property Count() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

    Public Function Copy() As CTotalCounterInfo
        Dim retValue As New CTotalCounterInfo
        With retValue
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return retValue
    End Function

    Public Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
        With objInfo
            If Not Me.Type.Equals(.Type) Then
                Return False
            End If
            If Not Me.Count.Equals(.Count) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

''' <summary>
''' Per-size readings. Unlike the other lists, GetByType here matches each element's SizeCode rather
''' than a Type field.
''' </summary>
<XmlType(NameSpace := "DataObjectV515s.Device.AdminInfo.Counter.Parameter")> _
Public Class CBySizeCounterInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' Only the member names are compared, so a stored SizeCode must spell a size exactly as named
    ''' here, such as "In8_1_2x14" or "JapanesePostCard".
    ''' </summary>
    Public Enum EComSizeCode
        A3 = 0
        B4 = 1
        A4 = 2
        B5 = 3
        A5 = 4
        B6 = 5
        A6 = 6
        Fls1 = 7
        Fls2 = 8
        Fls3 = 9
        Fls4 = 10
        Fls5 = 11
        Fls6 = 12
        In11x17 = 13
        In8_1_2x14 = 14
        In8_1_2x11 = 15
        In7_1_4x10_1_2 = 16
        In5_1_2x8_1_2 = 17
        JapanesePostCard = 18
        Unknown = 19
    End Enum

    Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
        Get
            Return CType(List(index), CBySizeCounterInfo)
        End Get
        Set(ByVal Value As CBySizeCounterInfo)
            List(index) = Value
        End Set
    End Property
    Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CBySizeCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Copy() As CBySizeCounterInfoList
        Dim retValue As New CBySizeCounterInfoList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            retValue.Add(Me.Item(i).Copy)
        Next
        Return retValue
    End Function

    ''' <summary>
    ''' Order-sensitive, element-by-element comparison in which all four fields of each
    ''' CBySizeCounterInfo must match.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the Count of the first entry with the requested SizeCode, whatever its PaperType or
    ''' Index. When several entries share a size, for example A4 on two paper types, only the first
    ''' one's count is returned.
    ''' </summary>
    Public Function GetByType(ByVal _Type As EComSizeCode) As Long

        Dim compareValue As String = _Type.ToString

        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' Example: entries (SizeCode "A4", Count "300") and (SizeCode "A4", Count "50") make
            ' GetByType(A4) return 300; with no "B6" entry, GetByType(B6) returns -1.
            If Me.Item(i).SizeCode.Equals(compareValue) Then
                Return Convert.ToInt64(Me.Item(i).Count)
            End If
        Next

        Return -1

    End Function

End Class

''' <summary>
''' Mode readings in the same typed-collection pattern, but without an enum or a GetByType lookup;
''' callers read entries by index.
''' </summary>
<XmlType(NameSpace := "DataObjectV515s.Device.AdminInfo.Counter.Parameter")> _
Public Class CModeCounterInfoList
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
        Get
            Return CType(List(index), CModeCounterInfo)
        End Get
        Set(ByVal Value As CModeCounterInfo)
            List(index) = Value
        End Set
    End Property
    Public Function Add(ByVal value As CModeCounterInfo) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CModeCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Copy() As CModeCounterInfoList
        Dim retValue As New CModeCounterInfoList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            retValue.Add(Me.Item(i).Copy)
        Next
        Return retValue
    End Function

    ''' <summary>
    ''' Returns False for Nothing or a length mismatch. Otherwise, each position must match on Type
    ''' and Count, and an empty list equals another empty list.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

End Class

End Namespace
