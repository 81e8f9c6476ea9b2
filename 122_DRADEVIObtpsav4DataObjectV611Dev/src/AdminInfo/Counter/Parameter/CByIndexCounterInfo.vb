' Defines one by-size counter entry, carrying index, size code, paper type and count as strings,
' and a typed CollectionBase list of such entries for XML serialization. The list copies entry by
' entry, compares entries pairwise in order, and finds a count by size code through an enum of
' size names. GetByType links the list to the enum: a member name is compared as text with each
' entry's SizeCode.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    <Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Counter.Parameter")> _
      Public Class CBySizeCounterInfo

        ''' <summary>
        ''' These are the strings "CustomPaper1" to "CustomPaper20"; none of them is a member name
        ''' of EComSizeCode, so GetByType on the list never returns the count of an entry whose
        ''' SizeCode is one of them.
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

        ''' <summary>
        ''' All four values start as empty strings, so Equals can call String.Equals on them without
        ''' null checks unless a setter is given Nothing.
        ''' </summary>
        Private myIndex As String = ""
        Private mySizeCode As String = ""
        Private myPaperType As String = ""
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

        Public Sub New()

        End Sub

        Public Function Copy() As CBySizeCounterInfo
            Dim objInfo As New CBySizeCounterInfo
            With objInfo
                .Index = Index
                .SizeCode = SizeCode
                .PaperType = PaperType
                .Count = Count
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares Index, SizeCode, PaperType and Count in that order, each ordinal and
        ''' case-sensitive; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                If Not SizeCode.Equals(.SizeCode) Then
                    Return False
                End If
                If Not PaperType.Equals(.PaperType) Then
                    Return False
                End If
                If Not Count.Equals(.Count) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    <Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Counter.Parameter")> _
      Public Class CBySizeCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' GetByType uses only the member names, so A3 through Unknown (implicitly 0 to 19) are
        ''' matched as text such as "In8_1_2x14"; the implicit numbers are never read.
        ''' </summary>
        Enum EComSizeCode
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

        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                ' An index outside 0 to Count - 1 makes CollectionBase throw
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException; the returned value is the
            ' new entry's index.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            ' Lookup is by reference: the entry's typed Equals does not override Object.Equals, so
            ' a different instance with the same four fields is not found.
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
            Dim objList As New CBySizeCounterInfoList
            Dim i As Integer
            For i = 0 To Count - 1
                objList.Add(Item(i).Copy)
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Pairwise and order-sensitive; a Nothing argument or a different Count returns False
        ''' before any entry is compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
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
        ''' Only SizeCode is matched, so the first entry with that code wins whatever its PaperType:
        ''' for EComSizeCode.A4 with entries (SizeCode "A4", Count "300") then (SizeCode "A4", Count
        ''' "40"), the result is 300. No match gives -1, and an empty or non-numeric Count throws
        ''' FormatException.
        ''' </summary>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Int64
            Dim strType As String = _Type.ToString
            Dim i As Integer
            For i = 0 To Count - 1
                If Item(i).SizeCode.Equals(strType) Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            Return -1
        End Function

    End Class

End Namespace
