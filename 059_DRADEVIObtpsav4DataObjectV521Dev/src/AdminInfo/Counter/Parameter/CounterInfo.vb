Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' One mode counter held as two strings. The XmlType namespace is the type namespace
    ''' XmlSerializer writes and expects for this class, so changing it changes the XML form and
    ''' both sides of the exchange must agree on it.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo

        ''' <summary>
        ''' Both fields start as "" so Equals can call String.Equals on a never-set value. An object
        ''' built by XmlSerializer without these elements keeps "" and still compares instead of
        ''' throwing.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' Count is kept as text. In this code it is parsed to a number only by the GetByType
        ''' lookups of the lists.
        ''' </summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        ''' <summary>
        ''' Strings are immutable, so copying the two references gives an object that shares nothing
        ''' changeable with this one.
        ''' </summary>
        Public Function Copy() As CModeCounterInfo
            Dim objResult As New CModeCounterInfo
            With objResult
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' Strings are compared ordinally and case-sensitively, so "100" and "0100" count as
        ''' different. The argument is not checked for Nothing, and reading its members then throws
        ''' NullReferenceException. This overload does not override Object.Equals, so IndexOf,
        ''' Contains and Remove on the lists still match by reference.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            With objInfo
                ' If Type was set to Nothing, this call throws instead of returning False.
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function

    End Class


    ''' <summary>
    ''' Same fields and the same Copy and Equals rules as CModeCounterInfo.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo

        Private myType As String = ""
        Private myCount As String = ""

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        Public Function Copy() As CCopyCounterInfo
            Dim objResult As New CCopyCounterInfo
            With objResult
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objResult
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function

    End Class


    ''' <summary>
    ''' Same fields and the same Copy and Equals rules as CModeCounterInfo.
    ''' CPrintCounterInfoList.GetByType looks entries up by Type.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo

        Private myType As String = ""
        Private myCount As String = ""

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        Public Function Copy() As CPrintCounterInfo
            Dim objResult As New CPrintCounterInfo
            With objResult
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objResult
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function

    End Class


    ''' <summary>
    ''' Same fields and the same Copy and Equals rules as CModeCounterInfo.
    ''' CScanFaxCounterInfoList.GetByType looks entries up by Type.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo

        Private myType As String = ""
        Private myCount As String = ""

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        Public Function Copy() As CScanFaxCounterInfo
            Dim objResult As New CScanFaxCounterInfo
            With objResult
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objResult
        End Function

        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function

    End Class


    ''' <summary>
    ''' Same fields and the same Copy and Equals rules as CModeCounterInfo.
    ''' CTotalCounterInfoList.GetByType looks entries up by Type.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo

        Private myType As String = ""
        Private myCount As String = ""

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        Public Function Copy() As CTotalCounterInfo
            Dim objResult As New CTotalCounterInfo
            With objResult
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objResult
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function

    End Class


    ''' <summary>
    ''' One per-size counter entry. CBySizeCounterInfoList.GetByType matches SizeCode against
    ''' EComSizeCode member names, so SizeCode must hold a name such as "A4", not the number "2".
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo

        Private myIndex As String = ""
        Private mySizeCode As String = ""
        Private myPaperType As String = ""
        Private myCount As String = ""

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
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property

        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal value As String)
                myPaperType = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        ''' <summary>
        ''' All four members are strings, so this copy shares nothing changeable with the original.
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfo
            Dim objResult As New CBySizeCounterInfo
            With objResult
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' All four fields take part, including Index and PaperType, which GetByType ignores. Two
        ''' entries that GetByType treats alike can still be unequal here. Index is text, so "01"
        ''' and "1" differ.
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
    ''' Typed wrapper over CollectionBase. XmlSerializer handles ICollection types through a public
    ''' Add method and an Integer indexer, so both must stay public with these signatures.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Defines the list of paper size code.
        ''' </summary>
        Public Enum EComSizeCode
            ''' <summary>
            ''' Only the member names matter to GetByType, which compares them as text. Renaming a
            ''' member changes which SizeCode it finds; the numbers are not used in this code.
            ''' </summary>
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

        ''' <summary>
        ''' Get the by size counter with specify index.
        ''' </summary>
        ''' <param name="index">The index of the by size counter.</param>
        ''' <value>A pointer to a by size counter.</value>
        ''' <returns>The specified by size counter.</returns>
        Public Default Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal value As CBySizeCounterInfo)
                ' CollectionBase rejects Nothing here with ArgumentNullException. The entry that
                ' was replaced is dropped from the list.
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Add the by size counter.
        ''' </summary>
        ''' <param name="value">The by size counter.</param>
        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            ' Returns the position of the new entry. Duplicate size codes are accepted, and
            ' Nothing is rejected with ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Get the index of the by size counter.
        ''' </summary>
        ''' <param name="value">The by size counter to locate.</param>
        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            ' Uses Object.Equals, which the element class does not override, so only the same
            ' instance is found. A Copy of an entry gives -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert a by size counter into the list.
        ''' </summary>
        ''' <param name="index">The insert position.</param>
        ''' <param name="value">The by size counter to insert.</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            ' Later entries shift up by one. An index greater than Count throws.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove a by size counter from the list.
        ''' </summary>
        ''' <param name="value">The by size counter to remove.</param>
        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            ' Matches by instance, not by value. If the instance is not in the list,
            ' CollectionBase throws ArgumentException.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Determine whether a specified by size coutner is in the list.
        ''' </summary>
        ''' <param name="value">The by size counter to locate.</param>
        ''' <returns>TRUE if the value is found in the list; Otherwise, FALSE.</returns>
        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            ' True only for the same instance. An entry with equal field values but a different
            ' reference gives False.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy the list.
        ''' </summary>
        ''' <returns>The copied list.</returns>
        Public Function Copy() As CBySizeCounterInfoList
            Dim objResult As New CBySizeCounterInfoList
            ' Each entry goes through its own Copy, so editing an entry in the result leaves this
            ' list unchanged. Entries are never Nothing, because CollectionBase rejects Nothing on
            ' Add, Insert and the indexer.
            For i As Integer = 0 To Me.Count - 1
                objResult.Add(Me.Item(i).Copy())
            Next
            Return objResult
        End Function

        ''' <summary>
        ''' Compare two by size counter lists.
        ''' </summary>
        ''' <param name="objInfo">The list to compare with.</param>
        ''' <returns>TRUE if the tow lists have the same value; Otherwise, FALSE.</returns>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            ' The length is checked first so the loop cannot index past the end of the shorter
            ' list. Order matters: the same entries in a different order compare unequal.
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                ' Resolves to the typed element Equals, so entries are compared by value here,
                ' unlike in Contains.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Get by size counter of a specified type from the list.
        ''' </summary>
        ''' <param name="_Type">The type of the counter which will be returned.</param>
        ''' <returns>The specified by size counter.</returns>
        Public Overloads Function GetByType(ByVal _Type As EComSizeCode) As Long
            ' Enum ToString gives the member name. For example, EComSizeCode.A4 gives "A4" and
            ' In8_1_2x11 gives "In8_1_2x11"; the values 2 and 15 are never compared.
            Dim typeString As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1
                ' Ordinal, case-sensitive match. The first entry with this SizeCode wins, whatever
                ' its PaperType or Index.
                If Me.Item(i).SizeCode.Equals(typeString) Then
                    ' Convert.ToInt64 turns "12345" into 12345 and "0100" into 100. It throws
                    ' FormatException for the default "" or any non-numeric text, and
                    ' OverflowException beyond the Int64 range. Nothing gives 0.
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            ' -1 means no entry has this size code. An entry whose Count text is "-1" cannot be
            ' told apart from a missing one.
            Return -1
        End Function
    End Class

    ''' <summary>
    ''' Same list rules as CBySizeCounterInfoList: entries are never Nothing, and Contains, IndexOf
    ''' and Remove match by instance. This list has no lookup by type.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Get the mode counter with specify index.
        ''' </summary>
        ''' <param name="index">The index of the mode counter.</param>
        ''' <value>A pointer to a mode counter.</value>
        ''' <returns>The specified mode counter.</returns>
        Public Default Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return CType(List(index), CModeCounterInfo)
            End Get
            Set(ByVal value As CModeCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Add the mode counter.
        ''' </summary>
        ''' <param name="value">The mode counter.</param>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Get the index of the mode counter.
        ''' </summary>
        ''' <param name="value">The mode counter to locate.</param>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert a mode counter into the list.
        ''' </summary>
        ''' <param name="index">The insert position.</param>
        ''' <param name="value">The mode counter to insert.</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove a mode counter from the list.
        ''' </summary>
        ''' <param name="value">The mode counter to remove.</param>
        Public Sub Remove(ByVal value As CModeCounterInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Determine whether a specified mode coutner is in the list.
        ''' </summary>
        ''' <param name="value">The mode counter to locate.</param>
        ''' <returns>TRUE if the value is found in the list; Otherwise, FALSE.</returns>
        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy the list.
        ''' </summary>
        ''' <returns>The copied list.</returns>
        Public Function Copy() As CModeCounterInfoList
            Dim objResult As New CModeCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                objResult.Add(Me.Item(i).Copy())
            Next
            Return objResult
        End Function

        ''' <summary>
        ''' Compare two mode counter lists.
        ''' </summary>
        ''' <param name="objInfo">The list to compare with.</param>
        ''' <returns>TRUE if the tow lists have the same value; Otherwise, FALSE.</returns>
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace


Namespace AdminInfo.Counter
    ''' <summary>
    ''' Print counter list in the Counter XML namespace. Its elements keep the Parameter namespace
    ''' given on their own class.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

        Public Enum ETotalPrintCounterType
            ''' <summary>
            ''' GetByType matches Type against these names as text. For example, FullColorLarge must
            ''' appear in Type exactly as "FullColorLarge".
            ''' </summary>
            BwTotal = 0
            FullColorTotal = 1
            BiColorTotal = 2
            BwLarge = 3
            FullColorLarge = 4
            BiColorLarge = 5
        End Enum

        Public Default Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                Return CType(List(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal value As Parameter.CPrintCounterInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CPrintCounterInfoList
            Dim objResult As New CPrintCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                ' Each entry goes through its own Copy. Entries are never Nothing, because
                ' CollectionBase rejects them on the way in.
                objResult.Add(Me.Item(i).Copy())
            Next
            Return objResult
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            ' Order-sensitive comparison by value. A Nothing argument returns False instead of
            ' throwing.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Returns the Count of the first entry whose Type equals the member name, parsed by
        ''' Convert.ToInt64 with the same rules as in CBySizeCounterInfoList.GetByType. Returns -1
        ''' when no entry matches.
        ''' </summary>
        Public Overloads Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            Dim typeString As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).Type.Equals(typeString) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function
    End Class

    ''' <summary>
    ''' Scan and fax counter list with the same add, copy, compare and lookup rules as
    ''' CPrintCounterInfoList.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

        Public Enum ETotalScanFaxCounterType
            ''' <summary>
            ''' GetByType compares Type against these names, for example "DocxOcrOn". The numbers
            ''' are not used in this code.
            ''' </summary>
            DocumentReadTotal = 0
            DocumentReadLarge = 1
            FaxReceive = 2
            FaxSend = 3
            ScanPrintBwTotal = 4
            ScanPrintColorTotal = 5
            ScanPrintBwLarge = 6
            ScanPrintColorLarge = 7
            DocxOcrOff = 8
            DocxOcrOn = 9
            XlsxOcrOff = 10
            XlsxOcrOn = 11
            PptxOcrOff = 12
            PptxOcrOn = 13
        End Enum

        Public Default Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                Return CType(List(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal value As Parameter.CScanFaxCounterInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CScanFaxCounterInfoList
            Dim objResult As New CScanFaxCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                objResult.Add(Me.Item(i).Copy())
            Next
            Return objResult
        End Function

        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' The first ordinal match on Type wins. The default "" or non-numeric Count text throws
        ''' FormatException, and no match returns -1.
        ''' </summary>
        Public Overloads Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            Dim typeString As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).Type.Equals(typeString) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function

    End Class

    ''' <summary>
    ''' Defines the list of toal counter info (with counter type 2).
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Defines the list of total counter type.
        ''' </summary>
        Public Enum ETotalCounterType2
            ''' <summary>
            ''' GetByType compares Type against these names, for example "PrintPageTotal". Renaming
            ''' a member changes which entry it finds.
            ''' </summary>
            Total = 0
            DuplexTotal = 1
            Document = 2
            Paper = 3
            TotalLarge = 4
            PrintPageTotal = 5
        End Enum

        ''' <summary>
        ''' Get the total counter with specify index.
        ''' </summary>
        ''' <param name="index">The index of the total counter.</param>
        ''' <value>A pointer to a total counter.</value>
        ''' <returns>The specified total counter.</returns>
        Public Default Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
            Get
                Return CType(List(index), Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal value As Parameter.CTotalCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Add the total counter.
        ''' </summary>
        ''' <param name="value">The total counter.</param>
        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Get the index of the total counter.
        ''' </summary>
        ''' <param name="value">The total counter to locate.</param>
        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert a total counter into the list.
        ''' </summary>
        ''' <param name="index">The insert position.</param>
        ''' <param name="value">The total counter to insert.</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove a total counter from the list.
        ''' </summary>
        ''' <param name="value">The total counter to remove.</param>
        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Determine whether a specified total coutner is in the list.
        ''' </summary>
        ''' <param name="value">The total counter to locate.</param>
        ''' <returns>TRUE if the value is found in the list; Otherwise, FALSE.</returns>
        Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy the list.
        ''' </summary>
        ''' <returns>The copied list.</returns>
        Public Function Copy() As CTotalCounterInfoList
            Dim objResult As New CTotalCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                objResult.Add(Me.Item(i).Copy())
            Next
            Return objResult
        End Function

        ''' <summary>
        ''' Compare two total counter lists.
        ''' </summary>
        ''' <param name="objInfo">The list to compare with.</param>
        ''' <returns>TRUE if the tow lists have the same value; Otherwise, FALSE.</returns>
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Get total counter of a specified type from the list.
        ''' </summary>
        ''' <param name="_Type">The type of the counter which will be returned.</param>
        ''' <returns>The specified total counter.</returns>
        Public Overloads Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            ' The first ordinal match on Type wins. The default "" or non-numeric Count text
            ' throws FormatException, and no match returns -1.
            Dim typeString As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).Type.Equals(typeString) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function
    End Class
End Namespace


Namespace AdminInfo
    ''' <summary>
    ''' Pairs storage details with the hard disk list. Both fields are created up front, so a new
    ''' object never has Nothing members unless a caller assigns Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo")> _
    Public Class CStorageInf

        Private myStorage As New Storage.CStorage
        Private myHardDiskList As New Storage.CHardDiskList

        Public Property Storage() As Storage.CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal value As Storage.CStorage)
                myStorage = value
            End Set
        End Property

        Public Property HardDiskList() As Storage.CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal value As Storage.CHardDiskList)
                myHardDiskList = value
            End Set
        End Property

        Public Function Copy() As CStorageInf
            Dim objResult As New CStorageInf
            With objResult
                ' Each member comes from its own Copy instead of being assigned directly. If
                ' either property was set to Nothing, this line throws.
                .Storage = myStorage.Copy()
                .HardDiskList = myHardDiskList.Copy()
            End With
            Return objResult
        End Function

        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            ' A Nothing argument throws as soon as its members are read. The other object's
            ' properties are compared against this object's fields.
            With objInfo
                If Not myStorage.Equals(.Storage) Then Return False
                If Not myHardDiskList.Equals(.HardDiskList) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Defines the TbsCertificate of the device certificate info.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

        ''' <summary>
        ''' The text fields start as "" and the two object fields as new instances, so Copy and
        ''' Equals can read every member of a new object.
        ''' </summary>
        Private myVersion As String = ""
        Private mySerialNumber As String = ""
        Private mySignature As String = ""
        Private myIssuer As String = ""
        Private myValidity As New Certificate.CCertificateInfValidity
        Private mySubject As String = ""
        Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo
        Private mySignatureAlgorithm As String = ""
        Private mySignatureValue As String = ""

        ''' <summary>
        ''' Gets or sets the version of the device certificate.
        ''' </summary>
        ''' <value>The certificate version.</value>
        ''' <returns>The certificate version.</returns>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the serial number of the device certificate.
        ''' </summary>
        ''' <value>The certificate serial number.</value>
        ''' <returns>The certificate serial number.</returns>
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal value As String)
                mySerialNumber = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the signature of the device certificate.
        ''' </summary>
        ''' <value>The certificate signature.</value>
        ''' <returns>The certificate signature.</returns>
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal value As String)
                mySignature = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the issuer of the device certificate.
        ''' </summary>
        ''' <value>The certificate issuer.</value>
        ''' <returns>The certificate issuer.</returns>
        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal value As String)
                myIssuer = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the validity of the device certificate.
        ''' </summary>
        ''' <value>The certificate validity.</value>
        ''' <returns>The certificate validity.</returns>
        Public Property Validity() As Certificate.CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(ByVal value As Certificate.CCertificateInfValidity)
                myValidity = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the subject of the device certificate.
        ''' </summary>
        ''' <value>The certificate subject.</value>
        ''' <returns>The certificate subject.</returns>
        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal value As String)
                mySubject = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the subjectPublicKeyInfo of the device certificate.
        ''' </summary>
        ''' <value>The certificate subjectPublicKeyInfo.</value>
        ''' <returns>The certificate subjectPublicKeyInfo.</returns>
        Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(ByVal value As Certificate.CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the signatureAlgorithm of the device certificate.
        ''' </summary>
        ''' <value>The certificate signatureAlgorithm.</value>
        ''' <returns>The certificate signatureAlgorithm.</returns>
        Public Property SignatureAlgorithm() As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(ByVal value As String)
                mySignatureAlgorithm = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the signatureValue of the device certificate.
        ''' </summary>
        ''' <value>The certificate signatureValue.</value>
        ''' <returns>The certificate signatureValue.</returns>
        Public Property SignatureValue() As String
            Get
                Return mySignatureValue
            End Get
            Set(ByVal value As String)
                mySignatureValue = value
            End Set
        End Property

        ''' <summary>
        ''' Copy the tbsCertificate of the device certificate.
        ''' </summary>
        ''' <returns>The device tbsCertificate.</returns>
        Public Function Copy() As CTbsCertificateInf
            Dim objResult As New CTbsCertificateInf
            With objResult
                .Version = Me.Version
                .SerialNumber = Me.SerialNumber
                .Signature = Me.Signature
                .Issuer = Me.Issuer
                ' Validity and SubjectPublicKeyInfo are objects, so they go through their own
                ' Copy. The strings need no such step because they are immutable.
                .Validity = Me.Validity.Copy
                .Subject = Me.Subject
                .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = Me.SignatureAlgorithm
                .SignatureValue = Me.SignatureValue
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' Compare two tbsCertificate.
        ''' </summary>
        ''' <returns>TRUE if the value of the tbsCertificate is same; Otherwise, FALSE.</returns>
        Public Shadows Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            ' Shadows hides the inherited Equals by name only when the call is made through a
            ' CTbsCertificateInf variable. Through an Object reference, Object.Equals still
            ' applies. Members are checked in declaration order and the first mismatch returns
            ' False. A Nothing argument throws.
            With objInfo
                If Not Me.Version.Equals(.Version) Then Return False
                If Not Me.SerialNumber.Equals(.SerialNumber) Then Return False
                If Not Me.Signature.Equals(.Signature) Then Return False
                If Not Me.Issuer.Equals(.Issuer) Then Return False
                If Not Me.Validity.Equals(.Validity) Then Return False
                If Not Me.Subject.Equals(.Subject) Then Return False
                If Not Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then Return False
                If Not Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) Then Return False
                If Not Me.SignatureValue.Equals(.SignatureValue) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
