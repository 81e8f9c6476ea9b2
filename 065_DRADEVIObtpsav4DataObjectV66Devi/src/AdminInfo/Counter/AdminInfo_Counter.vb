' Defines the device's counter data: small records that pair a counter's type or size code with
' its count, both stored as text, and typed lists of those records built on CollectionBase. Every
' record is built with empty strings, copied field by field and compared ordinally. Each list
' copies element by element and compares position by position. Two of the lists add GetByType,
' which turns an enum member into its name and finds the first record whose text matches. It then
' parses that record's count into an Int64, or returns -1 when nothing matches.
Option Strict On

Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    ''' <summary>
    ''' Typed list of total counters, whose members forward to CollectionBase's inner List. That
    ''' list's default validation rejects Nothing with ArgumentNullException, so stored items are
    ''' never Nothing, and Copy and Equals can call into each element.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
            Get
                ' CType fails only if another type was added through the untyped IList interface.
                ' An index outside 0 to Count-1 raises ArgumentOutOfRangeException.
                Return (CType(List.Item(index), Parameter.CTotalCounterInfo))
            End Get
            Set(ByVal Value As Parameter.CTotalCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match items with Object.Equals, which the item type does
        ''' not override. They therefore find only the same instance, not a separate object with
        ''' identical Type and Count.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            ' Accepts indexes 0 through Count, and an index equal to Count appends at the end.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            ' CollectionBase raises ArgumentException when the value is not in the list; it does
            ' not ignore the call.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        'Copy
        Public Function Copy() As CTotalCounterInfoList
            ' Adds a copy of every item in the same order, so the new list shares no records with
            ' this one. An empty list copies to an empty list.
            Dim ci As New CTotalCounterInfoList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ci.Add(Me.Item(i).Copy)
            Next
            Return (ci)
        End Function

        'Equals
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            ' Nothing compares unequal instead of throwing. Lists of different length fail at
            ' once. Otherwise items are compared by position, so [Total, Paper] and [Paper, Total]
            ' are unequal.
            If objInfo Is Nothing Then Return (False)
            With objInfo
                Dim i As Integer
                If .Count <> Me.Count Then Return False
                For i = 0 To Me.Count - 1
                    If .Item(i).Equals(Me.Item(i)) = False Then Return False
                Next
            End With
            Return (True)
        End Function

        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Int64

            ' The enum member's name is the search key: PaperSizeA4 becomes "PaperSizeA4", which
            ' must match a record's Type exactly, including case. Renaming a member changes which
            ' records it finds, and its numeric value plays no part.
            Dim target As String = _Type.ToString
            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' The first matching record wins, so later records with the same Type are never
                ' reached.
                If Me.Item(i).Type.Equals(target) Then
                    ' Parses the count text, so "1520" becomes 1520. A Nothing Count yields 0,
                    ' empty or non-numeric text throws FormatException, and a value outside the
                    ' Int64 range throws OverflowException.
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            ' -1 means no record carries the requested type, so it must be checked before the
            ' result is used as a count.
            Return (-1)
        End Function

        ''' <summary>
        ''' The explicit values 0 to 22 stay fixed, but GetByType matches records by member name
        ''' only.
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
            PaperSizeOther = 15
            Nin12in1 = 16
            Nin14in1 = 17
            Nin1Other = 18
            PaperTypeNormal = 19
            PaperTypeNotDuplex = 20
            PaperTypeUser = 21
            PaperTypeOther = 22
        End Enum
    End Class
End Namespace

Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' One total counter as two strings: a type name, which GetByType matches against
    ''' ETotalCounterType2 names, and a count kept as text until it is looked up.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo
        Private myType As String
        Private myCount As String

        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return (myCount)
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        'Constructor
        Public Sub New()
            ' Empty strings instead of Nothing let Equals call String.Equals on a freshly built
            ' instance.
            myType = ""
            myCount = ""
        End Sub

        'Copy
        Public Function Copy() As CTotalCounterInfo
            Dim c As New CTotalCounterInfo
            With c
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return (c)
        End Function

        'Equals
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            With objInfo
                ' Both fields are compared ordinally as text, so "05" and "5" differ. The argument
                ' must not be Nothing.
                If Me.Type.Equals(.Type) = False Then Return (False)
                If Me.Count.Equals(.Count) = False Then Return (False)
            End With
            Return (True)
        End Function

    End Class

    ''' <summary>
    ''' A counter broken down by paper size, with index, size code, paper type and count all held as
    ''' text. The list lookup matches SizeCode alone.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo
        Private myIndex As String
        Private mySizeCode As String
        Private myPaperType As String
        Private myCount As String

        ''' <summary>
        ''' Twenty public constants whose text equals their own names. They are static, so
        ''' XmlSerializer does not write them, and their values are compiled into any code that uses
        ''' them.
        ''' </summary>
        Public Const CUSTOMPAPER1 As String = "CustomPaper1"
        Public Const CUSTOMPAPER2 As String = "CustomPaper2"
        Public Const CUSTOMPAPER3 As String = "CustomPaper3"
        Public Const CUSTOMPAPER4 As String = "CustomPaper4"
        Public Const CUSTOMPAPER5 As String = "CustomPaper5"
        Public Const CUSTOMPAPER6 As String = "CustomPaper6"
        Public Const CUSTOMPAPER7 As String = "CustomPaper7"
        Public Const CUSTOMPAPER8 As String = "CustomPaper8"
        Public Const CUSTOMPAPER9 As String = "CustomPaper9"
        Public Const CUSTOMPAPER10 As String = "CustomPaper10"
        Public Const CUSTOMPAPER11 As String = "CustomPaper11"
        Public Const CUSTOMPAPER12 As String = "CustomPaper12"
        Public Const CUSTOMPAPER13 As String = "CustomPaper13"
        Public Const CUSTOMPAPER14 As String = "CustomPaper14"
        Public Const CUSTOMPAPER15 As String = "CustomPaper15"
        Public Const CUSTOMPAPER16 As String = "CustomPaper16"
        Public Const CUSTOMPAPER17 As String = "CustomPaper17"
        Public Const CUSTOMPAPER18 As String = "CustomPaper18"
        Public Const CUSTOMPAPER19 As String = "CustomPaper19"
        Public Const CUSTOMPAPER20 As String = "CustomPaper20"

        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property SizeCode() As String
            Get
                Return (mySizeCode)
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        Public Property PaperType() As String
            Get
                Return (myPaperType)
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return (myCount)
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        'Constructor
        Public Sub New()
            myIndex = ""
            mySizeCode = ""
            myPaperType = ""
            myCount = ""
        End Sub

        'Copy
        Public Function Copy() As CBySizeCounterInfo
            Dim c As New CBySizeCounterInfo
            With c
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With
            Return (c)
        End Function

        'Equals
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            With objInfo
                ' All four fields must match, Index included, so records for the same size and
                ' paper type at different indexes are unequal.
                If Me.Index.Equals(.Index) = False Then Return (False)
                If Me.SizeCode.Equals(.SizeCode) = False Then Return (False)
                If Me.PaperType.Equals(.PaperType) = False Then Return (False)
                If Me.Count.Equals(.Count) = False Then Return (False)
            End With
            Return (True)
        End Function

    End Class

    ''' <summary>
    ''' Typed list of size counters with the same forwarding, copying and positional comparison
    ''' rules as the total-counter list, plus a lookup by size code.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return (CType(List.Item(index), CBySizeCounterInfo))
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Return (List.Add(value))
        End Function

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

        'Copy
        Public Function Copy() As CBySizeCounterInfoList
            Dim ci As New CBySizeCounterInfoList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ci.Add(Me.Item(i).Copy)
            Next
            Return (ci)
        End Function

        'Equals
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return (False)
            With objInfo
                Dim i As Integer
                ' Length is checked first, then records at equal positions are compared, so order
                ' matters.
                If .Count <> Me.Count Then Return False
                For i = 0 To Me.Count - 1
                    If .Item(i).Equals(Me.Item(i)) = False Then Return False
                Next
            End With
            Return (True)
        End Function

        Public Function GetByType(ByVal _Type As EComSizeCode) As Int64

            ' The key is the enum name: In8_1_2x11 becomes "In8_1_2x11", which is compared exactly
            ' with each SizeCode.
            Dim target As String = _Type.ToString
            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' Only SizeCode is tested. When several records share a size code with different
                ' paper types, only the first record's count is returned.
                If Me.Item(i).SizeCode.Equals(target) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            ' -1 means no record has the size code. A matching Count follows the same parse rules
            ' and exceptions as the total-counter lookup.
            Return (-1)
        End Function

        '-------------------------------------------------------------------------------------------------------------------
        '@Title WebAdmin
        '@Class EComSizeCode
        '@Overview This is Enum of COM size Code.
        '-------------------------------------------------------------------------------------------------------------------
        Public Enum EComSizeCode
            ''' <summary>
            ''' Members take the implicit values 0 (A3) through 19 (Unknown). Reordering them
            ''' changes those numbers but not GetByType, which uses names only.
            ''' </summary>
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

    End Class

    ''' <summary>
    ''' Mode counter record with type and count text, built, copied and compared like the other
    ''' counter records.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo
        Private myType As String
        Private myCount As String

        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return (myCount)
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        'Constructor
        Public Sub New()
            myType = ""
            myCount = ""
        End Sub

        'Copy
        Public Function Copy() As CModeCounterInfo
            Dim c As New CModeCounterInfo
            With c
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return (c)
        End Function

        'Equals
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return (False)
                If Me.Count.Equals(.Count) = False Then Return (False)
            End With
            Return (True)
        End Function
    End Class

    ''' <summary>
    ''' Typed list of mode counters. It has no lookup by type, so callers search the items
    ''' themselves.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return (CType(List.Item(index), CModeCounterInfo))
            End Get
            Set(ByVal Value As CModeCounterInfo)
                List.Item(index) = Value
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

        'Copy
        Public Function Copy() As CModeCounterInfoList
            Dim ci As New CModeCounterInfoList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ci.Add(Me.Item(i).Copy)
            Next
            Return (ci)
        End Function

        'Equals
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            ' Equal length and equal records at every position are both required.
            If objInfo Is Nothing Then Return (False)
            With objInfo
                Dim i As Integer
                If .Count <> Me.Count Then Return False
                For i = 0 To Me.Count - 1
                    If .Item(i).Equals(Me.Item(i)) = False Then Return False
                Next
            End With
            Return (True)
        End Function

    End Class

    ''' <summary>
    ''' Copy counter record with type and count text. Its Equals checks Type before Count and throws
    ''' on a Nothing argument.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo
        Private myType As String
        Private myCount As String

        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return (myCount)
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        'Constructor
        Public Sub New()
            myType = ""
            myCount = ""
        End Sub

        'Copy
        Public Function Copy() As CCopyCounterInfo
            Dim c As New CCopyCounterInfo
            With c
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return (c)
        End Function

        'Equals
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return (False)
                If Me.Count.Equals(.Count) = False Then Return (False)
            End With
            Return (True)
        End Function
    End Class

    ''' <summary>
    ''' Paper-sheet counter record holding type and count as text. It copies and compares exactly
    ''' like the total counter record.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPaperSheetCounterInfo
        Private myType As String
        Private myCount As String

        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return (myCount)
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        'Constructor
        Public Sub New()
            myType = ""
            myCount = ""
        End Sub

        'Copy
        Public Function Copy() As CPaperSheetCounterInfo
            Dim c As New CPaperSheetCounterInfo
            With c
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return (c)
        End Function

        'Equals
        Public Overloads Function Equals(ByVal objInfo As CPaperSheetCounterInfo) As Boolean
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return (False)
                If Me.Count.Equals(.Count) = False Then Return (False)
            End With
            Return (True)
        End Function
    End Class

    ''' <summary>
    ''' Print counter record: type and count text, empty by default, copied field by field and
    ''' compared ordinally.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo
        Private myType As String
        Private myCount As String

        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return (myCount)
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        'Constructor
        Public Sub New()
            myType = ""
            myCount = ""
        End Sub

        'Copy
        Public Function Copy() As CPrintCounterInfo
            Dim c As New CPrintCounterInfo
            With c
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return (c)
        End Function

        'Equals
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return (False)
                If Me.Count.Equals(.Count) = False Then Return (False)
            End With
            Return (True)
        End Function
    End Class

    ''' <summary>
    ''' Scan/fax counter record with the same two text fields. The count is never parsed here, so
    ''' any text can be stored and compared.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo
        Private myType As String
        Private myCount As String

        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return (myCount)
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        'Constructor
        Public Sub New()
            myType = ""
            myCount = ""
        End Sub

        'Copy
        Public Function Copy() As CScanFaxCounterInfo
            Dim c As New CScanFaxCounterInfo
            With c
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return (c)
        End Function

        'Equals
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            With objInfo
                ' Type is checked before Count, and the first difference ends the comparison.
                If Me.Type.Equals(.Type) = False Then Return (False)
                If Me.Count.Equals(.Count) = False Then Return (False)
            End With
            Return (True)
        End Function
    End Class

End Namespace
