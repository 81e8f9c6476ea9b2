' Defines the leaf counter records and two of their collections, all XML-serializable and holding
' every value as a string. Each record starts with empty strings, copies itself field by field,
' and has a typed Equals that needs every string to match exactly. The by-size list finds a count
' by paper size code, while the mode list is a plain typed list with only Copy and Equals. Counts
' stay as text until a GetByType call parses them.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' One per-size counter entry. Index, SizeCode, PaperType and Count are all free text, and
    ''' nothing here checks that Count is numeric.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo
        Private myIndex As String
        Private mySizeCode As String
        Private myPaperType As String
        Private myCount As String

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
        ''' Empty strings, rather than Nothing, let Equals call String.Equals on each field without
        ''' a null check. This is also the parameterless constructor XmlSerializer needs.
        ''' </summary>
        Public Sub New()
            myIndex = ""
            mySizeCode = ""
            myPaperType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' Strings are immutable, so copying the references gives an independent record; changing a
        ''' field on the copy does not touch the original.
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfo
            Dim cpy As New CBySizeCounterInfo
            With cpy
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With
            Copy = cpy
        End Function

        ''' <summary>
        ''' Fields are compared in order with ordinal, case-sensitive String.Equals, and the first
        ''' difference returns False. objInfo must not be Nothing, and a field on this instance that
        ''' was set to Nothing throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                If Not Me.PaperType.Equals(.PaperType) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Typed list of per-size records. Its XML collection shape comes from the public Add and the
    ''' Integer indexer.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits CollectionBase

#Region " 列挙定数 "
        ''' <summary>
        ''' Member names are compared with SizeCode strings, so In8_1_2x14 matches only a SizeCode
        ''' of exactly "In8_1_2x14". Unknown is matched the same way and has no special handling.
        ''' </summary>
        Public Enum EComSizeCode
            A3
            B4
            A4
            B5
            A5
            B6
            A6
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
            In11x17
            In8_1_2x14
            In8_1_2x11
            In7_1_4x10_1_2
            In5_1_2x8_1_2
            JapanesePostCard
            Unknown
        End Enum
#End Region

        ''' <summary>
        ''' Out-of-range indexes and Nothing values are rejected by CollectionBase before the inner
        ''' list changes.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return CType(List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Finds only the same instance, because the ArrayList search uses Object.Equals rather
        ''' than the typed overload.
        ''' </summary>
        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CBySizeCounterInfoList
            Dim cpy As New CBySizeCounterInfoList
            For intCnt As Integer = 0 To Count - 1
                cpy.Add(Me.Item(intCnt).Copy)
            Next
            Return cpy
        End Function
        ''' <summary>
        ''' Order matters: the same size entries in a different sequence compare as unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Searches SizeCode only, never Index or PaperType, so when one size appears under several
        ''' paper types only the first entry's Count is returned. Example: A4 entries with Count
        ''' "10" and then "4" give GetByType(A4) = 10, not 14. Returns -1 when no SizeCode matches.
        ''' </summary>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            Dim strType As String = _Type.ToString()
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).SizeCode.Equals(strType)) Then
                    ' A Count of Nothing parses to 0. Empty or non-numeric text throws
                    ' FormatException.
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function
    End Class

    ''' <summary>
    ''' Copy counter record. Its Type must hold an ETotalCopyCounterType member name for
    ''' CCopyCounterInfoList.GetByType to find it.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo
        Private myType As String
        Private myCount As String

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
            myType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' Copying the string references is enough because strings cannot be changed in place.
        ''' </summary>
        Public Function Copy() As CCopyCounterInfo
            Dim cpy As New CCopyCounterInfo
            With cpy
                .Type = Me.Type
                .Count = Me.Count
            End With
            Copy = cpy
        End Function

        ''' <summary>
        ''' Both Type and Count must match exactly, case included. This typed overload is not used
        ''' by Contains, IndexOf or Remove.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Mode counter record with the same Type/Count shape. There is no enum or GetByType for mode
    ''' counters, so callers read Count themselves.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo
        Private myType As String
        Private myCount As String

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

        ''' <summary>
        ''' Empty strings keep Equals and Copy from meeting Nothing on a new record.
        ''' </summary>
        Public Sub New()
            myType = ""
            myCount = ""
        End Sub

        Public Function Copy() As CModeCounterInfo
            Dim cpy As New CModeCounterInfo
            With cpy
                .Type = Me.Type
                .Count = Me.Count
            End With
            Copy = cpy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Typed list of mode records. Contains, IndexOf and Remove match by reference, and Remove
    ''' throws ArgumentException if the instance is absent.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo.Counter.Parameter")> _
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
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CModeCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copies every record through CModeCounterInfo.Copy, so no record object is shared with
        ''' the result.
        ''' </summary>
        Public Function Copy() As CModeCounterInfoList
            Dim cpy As New CModeCounterInfoList
            For intCnt As Integer = 0 To Count - 1
                cpy.Add(Me.Item(intCnt).Copy)
            Next
            Return cpy
        End Function
        ''' <summary>
        ''' Nothing or a different count gives False. Otherwise records are compared pairwise by
        ''' position.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Print counter record. Its Type must hold an ETotalPrintCounterType member name for
    ''' CPrintCounterInfoList.GetByType to find it.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo
        Private myType As String
        Private myCount As String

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
            myType = ""
            myCount = ""
        End Sub

        Public Function Copy() As CPrintCounterInfo
            Dim cpy As New CPrintCounterInfo
            With cpy
                .Type = Me.Type
                .Count = Me.Count
            End With
            Copy = cpy
        End Function

        ''' <summary>
        ''' String fields are compared ordinally, and objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Scan and fax counter record. Its Type must hold an ETotalScanFaxCounterType member name for
    ''' CScanFaxCounterInfoList.GetByType to find it.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo
        Private myType As String
        Private myCount As String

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
            myType = ""
            myCount = ""
        End Sub

        Public Function Copy() As CScanFaxCounterInfo
            Dim cpy As New CScanFaxCounterInfo
            With cpy
                .Type = Me.Type
                .Count = Me.Count
            End With
            Copy = cpy
        End Function

        ''' <summary>
        ''' Returns False at the first differing field, with Type checked before Count.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Total counter record. Its Type must hold an ETotalCounterType2 member name for
    ''' CTotalCounterInfoList.GetByType to find it.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo
        Private myType As String
        Private myCount As String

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
            myType = ""
            myCount = ""
        End Sub

        Public Function Copy() As CTotalCounterInfo
            Dim cpy As New CTotalCounterInfo
            With cpy
                .Type = Me.Type
                .Count = Me.Count
            End With
            Copy = cpy
        End Function

        ''' <summary>
        ''' Exact, case-sensitive match on both strings. A Count of "0100" does not equal "100" even
        ''' though both parse to the same number.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With

            Return True
        End Function
    End Class

End Namespace
