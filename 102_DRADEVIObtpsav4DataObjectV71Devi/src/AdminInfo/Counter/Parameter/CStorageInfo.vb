' Describes counter entries by paper size, each holding an index, a size code, a paper type and a
' count as strings, plus a typed CollectionBase list of them. The list copies element by element
' and compares order-sensitively using the entry's typed Equals, which checks all four strings
' ordinally. GetByType finds the first entry whose SizeCode equals an EComSizeCode member name and
' parses that entry's Count as a 64-bit integer. It returns -1 when no entry matches.
Option Strict On

Imports Task.Serialization.Serializer

Namespace AdminInfo.Counter.Parameter

#Region "CBySizeCounterInfo"

    ''' <summary>
    ''' Counter information by paper size
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Counter.Parameter")> Public Class CBySizeCounterInfo

        ''' <summary>
        ''' Twenty fixed names, "CustomPaper1" through "CustomPaper20". None is an EComSizeCode
        ''' member name, so GetByType can never return an entry whose SizeCode holds one of them;
        ''' such entries must be read through Item.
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

        'get/set
        Private myIndex As String = ""
        ''' <summary>
        ''' Gets or sets the Index.
        ''' </summary>
        ''' <value>The Index.</value>
        ''' <returns>The Index.</returns>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        ''' <summary>
        ''' This is the only field GetByType matches on; Index and PaperType play no part in that
        ''' lookup.
        ''' </summary>
        Private mySizeCode As String = ""
        ''' <summary>
        ''' Gets or sets the SizeCode.
        ''' </summary>
        ''' <value>The SizeCode.</value>
        ''' <returns>The SizeCode.</returns>
        Public Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal value As String)
                Me.mySizeCode = value
            End Set
        End Property

        Private myPaperType As String = ""
        ''' <summary>
        ''' Gets or sets the PaperType.
        ''' </summary>
        ''' <value>The PaperType.</value>
        ''' <returns>The PaperType.</returns>
        Public Property PaperType() As String
            Get
                Return Me.myPaperType
            End Get
            Set(ByVal value As String)
                Me.myPaperType = value
            End Set
        End Property

        ''' <summary>
        ''' GetByType converts this text with Convert.ToInt64, so a matched entry needs decimal
        ''' integer text; the default empty string raises FormatException.
        ''' </summary>
        Private myCount As String = ""
        ''' <summary>
        ''' Gets or sets the Count.
        ''' </summary>
        ''' <value>The Count.</value>
        ''' <returns>The Count.</returns>
        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal value As String)
                Me.myCount = value
            End Set
        End Property


        Public Sub New()
        End Sub

        ''' <summary>
        ''' All four fields are immutable strings, so plain assignment gives a fully independent
        ''' copy.
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfo
            Dim objNewInfo As New CBySizeCounterInfo

            objNewInfo.Index = Me.Index
            objNewInfo.SizeCode = Me.SizeCode
            objNewInfo.PaperType = Me.PaperType
            objNewInfo.Count = Me.Count

            Return objNewInfo
        End Function

        ''' <summary>
        ''' Compares Index, SizeCode, PaperType and Count in that order with ordinal String.Equals
        ''' and stops at the first difference. Two entries with the same size code but different
        ''' paper types are therefore unequal. The argument is read without a Nothing check.
        ''' </summary>
        Public Overloads Function [Equals](ByVal objInfo As CBySizeCounterInfo) As Boolean
            Dim compareInfo As CBySizeCounterInfo = objInfo

            If Me.Index.Equals(compareInfo.Index) = False Then
                Return False
            End If
            If Me.SizeCode.Equals(compareInfo.SizeCode) = False Then
                Return False
            End If
            If Me.PaperType.Equals(compareInfo.PaperType) = False Then
                Return False
            End If
            If Me.Count.Equals(compareInfo.Count) = False Then
                Return False
            End If

            compareInfo = Nothing
            Return True
        End Function

    End Class

#End Region

#Region "CBySizeInfoList"

    ''' <summary>
    ''' list of CBySizeCounterInfo
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Counter.Parameter")> Public Class CBySizeCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' GetByType uses only the member names: In8_1_2x11 becomes the string "In8_1_2x11". Stored
        ''' SizeCode values must use exactly these spellings to be found.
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
            Unknown 'all unknow and other size (ex. mixed size etc.)
        End Enum

        ''' <summary>
        ''' Casts the inner list's element to the entry type. An out-of-range index raises
        ''' ArgumentOutOfRangeException.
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
        ''' CBySizeCounterInfo does not override Object.Equals, so IndexOf, Contains and Remove
        ''' match only the same instance. An equal entry produced by Copy is not found.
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

        ''' <summary>
        ''' Appends a Copy of every entry in list order, so the new list shares no entry instances.
        ''' An empty list gives an empty list.
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfoList
            Dim objList As New CBySizeCounterInfoList
            For iLoop As Integer = 0 To Me.Count - 1
                objList.Add(Me.Item(iLoop).Copy)
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Two lists are equal only when they have the same length and the entries at each index
        ''' are equal, so the same entries in a different order compare unequal. A Nothing argument
        ''' gives False.
        ''' </summary>
        Public Overloads Function [Equals](ByVal objInfo As CBySizeCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For iLoop As Integer = 0 To Me.Count - 1
                If objInfo.Item(iLoop).Equals(Me.Item(iLoop)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' get CBySizeCounterInfo of specified paper size
        ''' </summary>
        ''' <param name="_Type">search paper size</param>
        ''' <returns>counter info</returns>
        ''' <remarks>if paper size is not defined or not found, return -1</remarks>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Int64
            ' For example, EComSizeCode.A4 becomes "A4", which matches a SizeCode of "A4" but not
            ' "a4".
            Dim strType As String = _Type.ToString
            For iLoop As Integer = 0 To Me.Count - 1
                ' The first entry with that size wins. If the list holds several A4 entries with
                ' different paper types, only the earliest entry's count is returned; the counts
                ' are not summed.
                If Me.Item(iLoop).SizeCode.Equals(strType) = True Then
                    ' "120" gives 120. Text that is not an Int64 integer raises FormatException or
                    ' OverflowException instead of returning -1.
                    Return Convert.ToInt64(Me.Item(iLoop).Count)
                End If
            Next
            ' -1 also covers a size that is simply absent from the list, such as Unknown when no
            ' entry carries that code.
            Return -1 'data not found
        End Function

    End Class

#End Region

End Namespace
