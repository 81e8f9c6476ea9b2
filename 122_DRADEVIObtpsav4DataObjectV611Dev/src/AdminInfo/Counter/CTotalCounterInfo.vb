' Defines a typed list of total-counter entries and the entry type itself, each entry being a type
' name and a count kept as strings. The list, built on CollectionBase for XML serialization,
' copies by copying each entry, compares entries pairwise in order, and looks up one counter by
' enum value. GetByType ties the two types together: it turns an ETotalCounterType2 member into
' its name and returns the count of the first entry whose Type holds exactly that name.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    <Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Counter")> _
        Public Class CTotalCounterInfoList
        Inherits CollectionBase
        ''' <summary>
        ''' GetByType matches on ToString, so only the member names matter: renaming a member
        ''' changes which Type string it looks for, while the explicit numbers play no part in the
        ''' lookup.
        ''' </summary>
        Public Enum ETotalCounterType2
            Total = 0
            DuplexTotal = 1
            Document = 2
            Paper = 3
            TotalLarge = 4
            PrintPageTotal = 5
            PaperSizeA3 = 6
            PaperSizeA4 = 7
            PaperSizeB4 = 8
            PaperSizeB5 = 9
            PaperSizeStatement = 10
            PaperSizeLetter = 11
            PaperSizeLegal = 12
            PaperSizeLedger = 13
            PaperSizeLong = 14
            PaperSizeJapaneseDoublePostCard = 15
            PaperSizeIn8x10 = 16
            PaperSizeIn8_1_2x12_11_16 = 17
            PaperSizeIn8x10_1_2 = 18
            PaperSizeOther = 19
            Nin12in1 = 20
            Nin14in1 = 21
            Nin1Other = 22
            PaperTypeNormal = 23
            PaperTypeNotDuplex = 24
            PaperTypeUser = 25
            PaperTypeOther = 26
        End Enum

        Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
            Get
                ' An index outside 0 to Count - 1 makes CollectionBase throw
                ' ArgumentOutOfRangeException.
                Return CType(List(index), Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CTotalCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            ' CollectionBase refuses Nothing with ArgumentNullException; the returned value is the
            ' index of the new entry.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            ' IndexOf, Contains and Remove match by reference, because the entry's typed Equals
            ' overload does not override Object.Equals; two entries with equal fields are still
            ' different items here.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return List.Contains(value)
        End Function
        Public Function Copy() As CTotalCounterInfoList
            Dim objList As New CTotalCounterInfoList
            Dim i As Integer
            For i = 0 To Count - 1
                objList.Add(Item(i).Copy)
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Order counts: lists holding the same entries in a different order compare unequal, and a
        ''' Nothing argument gives False rather than an exception.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            Dim i As Integer
            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Example: ETotalCounterType2.PaperSizeA4 becomes "PaperSizeA4", so an entry with that
        ''' Type and Count "1520" returns 1520. With no match the result is -1. A matching entry
        ''' whose Count is empty or not a whole number makes Convert.ToInt64 throw FormatException.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Int64
            Dim strType As String = _Type.ToString
            Dim i As Integer
            For i = 0 To Count - 1
                If Item(i).Type.Equals(strType) Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            Return -1
        End Function

    End Class

End Namespace

Namespace AdminInfo.Counter.Parameter
    <Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Counter.Parameter")> _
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

        Public Sub New()

        End Sub

        Public Function Copy() As CTotalCounterInfo
            Dim objInfo As New CTotalCounterInfo
            With objInfo
                .Type = Type
                .Count = Count
            End With
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            With objInfo
                If Not Type.Equals(.Type) Then
                    Return False
                End If
                If Not Count.Equals(.Count) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
