' Holds device administration counter and status data as XML-serializable classes, each tagged
' with its own XML namespace through XmlType. Counter entries keep their Type, SizeCode and Count
' as strings, and typed lists built on CollectionBase hold them. Every class here has a Copy that
' builds a detached copy and a typed Equals that compares field by field, and the container
' classes pass both calls down to their child lists and objects. GetByType on the total and
' by-size lists turns an enum member into its name, finds the first entry with that string and
' parses its Count to Long, returning -1 when nothing matches.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    ''' <summary>
    ''' The XmlType namespace decides which XML namespace XmlSerializer uses for this type, so the
    ''' string must match the documents being read or written.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' The getter casts the stored object back to the typed entry, and the setter goes through
        ''' CollectionBase.List, which rejects Nothing and throws ArgumentOutOfRangeException for an
        ''' index outside 0 to Count - 1.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
            Get
                Return CType(List(index), Device.AdminInfo.Counter.Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal value As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new entry. CollectionBase validation throws
        ''' ArgumentNullException for Nothing, so the list never holds null elements, and Copy and
        ''' Equals rely on that.
        ''' </summary>
        Public Function Add(ByVal value As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through ArrayList, which calls Object.Equals. The typed
        ''' Equals on the entry class is an Overloads, not an Overrides, so matching here is by
        ''' reference, and a Copy of a stored entry is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes only the first reference match and does nothing if the entry is absent.
        ''' </summary>
        Public Sub Remove(ByVal value As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo) As Boolean
            Return List.Contains(value)
        End Function


        ''' <summary>
        ''' Builds the copy entry by entry with each element's own Copy, so changing the result
        ''' never touches this list's objects. An empty list gives an empty copy.
        ''' </summary>
        Public Function Copy() As CTotalCounterInfoList
            Dim objList As New CTotalCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                objList.Add(Me.Item(i).Copy)
            Next
            Return objList
        End Function

        ''' <summary>
        ''' The comparison depends on order: [A, B] and [B, A] have equal counts but fail at index
        ''' 0. Nothing gives False, and two empty lists are equal.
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
        ''' The enum member's name is the search key. For example, an entry with Type "Paper" and
        ''' Count "1500" makes GetByType(ETotalCounterType2.Paper) return 1500.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            Dim strType As String
            strType = _Type.ToString
            For i As Integer = 0 To Me.Count - 1
                ' String.Equals here is ordinal and case-sensitive, so "paper" does not match
                ' Paper. When two entries share a Type, the first one wins.
                If Me.Item(i).Type.Equals(strType) Then
                    ' Count is text, so Convert.ToInt64 throws FormatException for non-numeric
                    ' text and OverflowException for values outside the Long range.
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            ' -1 means that no entry carries the requested Type, so callers must tell it apart
            ' from a real count of 0.
            Return -1
        End Function

        ''' <summary>
        ''' GetByType uses only the member names, through ToString, and never their numeric values.
        ''' Renaming a member changes which Type string it finds.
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

Namespace AdminInfo.Counter.Parameter
    <XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo
        ''' <summary>
        ''' The initializers keep each property non-Nothing after construction, which the Equals
        ''' calls on Me's fields need.
        ''' </summary>
        Public Property Index() As String = ""
        Public Property SizeCode() As String = ""
        Public Property PaperType() As String = ""
        Public Property Count() As String = ""
        ''' <summary>
        ''' Fixed public string constants. Nothing in this class's Copy, Equals or lookups reads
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
        ''' <summary>
        ''' Copies the four string fields into a new instance. Strings are immutable, so sharing
        ''' their references is enough to detach the copy.
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfo
            Dim objInfo As New CBySizeCounterInfo
            With objInfo
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because the With block reads its fields directly. The
        ''' fields are compared in order, and the first difference returns False.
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

    <XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits CollectionBase
        ''' <summary>
        ''' Works like the total counter list's indexer: the value is cast on read and validated by
        ''' CollectionBase on write.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return CType(List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal value As CBySizeCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Adding Nothing throws ArgumentNullException, so no null entries are stored.
        ''' </summary>
        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match by reference through Object.Equals, not by the typed
        ''' Equals of CBySizeCounterInfo.
        ''' </summary>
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

        ''' <summary>
        ''' Builds an independent list by calling Copy on each entry in order.
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfoList
            Dim objList As New CBySizeCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                objList.Add(Me.Item(i).Copy)
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Equal only when both lists have the same count and each position holds entries whose
        ''' four fields match.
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
        ''' Matches on SizeCode alone and ignores PaperType and Index. If the list has A4 once as
        ''' plain paper and once as another paper type, GetByType(EComSizeCode.A4) returns the Count
        ''' of whichever comes first.
        ''' </summary>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            Dim strType As String
            strType = _Type.ToString
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).SizeCode.Equals(strType) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            ' -1 marks a size code with no entry, as in the total counter lookup.
            Return -1
        End Function


        ''' <summary>
        ''' The search strings are the member names exactly as written, including underscores, so
        ''' In8_1_2x11 matches only a SizeCode of "In8_1_2x11".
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
    End Class

    ''' <summary>
    ''' A single type/count pair with the same Copy and Equals rules as the other counter entries.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo
        Public Property Type() As String = ""
        Public Property Count() As String = ""
        Public Function Copy() As CCopyCounterInfo
            Dim objInfo As New CCopyCounterInfo
            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison of Type first and then Count. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function
    End Class

    <XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo
        Public Property Type() As String = ""
        Public Property Count() As String = ""
        ''' <summary>
        ''' Returns a new instance that shares no mutable state with this one.
        ''' </summary>
        Public Function Copy() As CModeCounterInfo
            Dim objInfo As New CModeCounterInfo
            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objInfo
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
    ''' A typed list of mode counter entries. Unlike the total and by-size lists it has no
    ''' GetByType, so callers search it themselves.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' The setter is validated by CollectionBase: Nothing and out-of-range indexes throw.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return CType(List(index), CModeCounterInfo)
            End Get
            Set(ByVal value As CModeCounterInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Lookup goes by object reference, not by the typed Equals of the entry.
        ''' </summary>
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

        ''' <summary>
        ''' Copies element by element, so the result can be edited freely.
        ''' </summary>
        Public Function Copy() As CModeCounterInfoList
            Dim objList As New CModeCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                objList.Add(Me.Item(i).Copy)
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Order-sensitive: both lists must hold equal entries at each index.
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
    ''' Paper sheet counter entry. Its Copy and Equals follow the same two-field pattern.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPaperSheetCounterInfo
        Public Property Type() As String = ""
        Public Property Count() As String = ""
        Public Function Copy() As CPaperSheetCounterInfo
            Dim objInfo As New CPaperSheetCounterInfo
            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPaperSheetCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Print counter entry. Type and Count are compared as plain text, so "0100" and "100" are not
    ''' equal.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo
        Public Property Type() As String = ""
        Public Property Count() As String = ""
        Public Function Copy() As CPrintCounterInfo
            Dim objInfo As New CPrintCounterInfo
            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objInfo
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
    ''' Scan and fax counter entry with the same two-field copy and comparison.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo
        Public Property Type() As String = ""
        Public Property Count() As String = ""
        Public Function Copy() As CScanFaxCounterInfo
            Dim objInfo As New CScanFaxCounterInfo
            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objInfo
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
    ''' The entry type stored in CTotalCounterInfoList. Its Type is matched against
    ''' ETotalCounterType2 names and its Count is parsed by GetByType.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo
        Public Property Type() As String = ""
        Public Property Count() As String = ""
        Public Function Copy() As CTotalCounterInfo
            Dim objInfo As New CTotalCounterInfo
            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function

    End Class


End Namespace

Namespace AdminInfo
    ''' <summary>
    ''' Groups three paper sheet counter lists, and its Copy and Equals pass each call down to those
    ''' lists.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.AdminInfo")> _
    Public Class CPaperSheetInfo
        Public Property FullColorCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CPaperSheetInfoList
        Public Property BlackCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CPaperSheetInfoList
        Public Property DoubleColorCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CPaperSheetInfoList

        ''' <summary>
        ''' Creating all three lists here means Copy and Equals never meet Nothing on a new
        ''' instance, and XmlSerializer, which needs this parameterless constructor, can then set or
        ''' fill them.
        ''' </summary>
        Sub New()
            FullColorCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CPaperSheetInfoList
            BlackCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CPaperSheetInfoList
            DoubleColorCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.CPaperSheetInfoList
        End Sub
        ''' <summary>
        ''' Each list's own Copy builds the result, so the three lists are not shared with the
        ''' original.
        ''' </summary>
        Public Function Copy() As CPaperSheetInfo
            Dim objInfo As New CPaperSheetInfo
            With objInfo
                .FullColorCounterInfoList = FullColorCounterInfoList.Copy
                .BlackCounterInfoList = BlackCounterInfoList.Copy
                .DoubleColorCounterInfoList = DoubleColorCounterInfoList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the full-color, black and double-color lists in that order and stops at the
        ''' first list that differs. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPaperSheetInfo) As Boolean
            With objInfo
                If Not FullColorCounterInfoList.Equals(.FullColorCounterInfoList) Then Return False
                If Not BlackCounterInfoList.Equals(.BlackCounterInfoList) Then Return False
                If Not DoubleColorCounterInfoList.Equals(.DoubleColorCounterInfoList) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Pairs a storage object with a hard disk list and carries copy and comparison down to both.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.AdminInfo")> _
    Public Class CStorageInf
        Public Property Storage() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Storage.CStorage
        Public Property HardDiskList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Storage.CHardDiskList

        ''' <summary>
        ''' Creating both members up front keeps Copy and Equals from dereferencing Nothing on a
        ''' default instance.
        ''' </summary>
        Sub New()
            Storage = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Storage.CStorage
            HardDiskList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Storage.CHardDiskList
        End Sub

        ''' <summary>
        ''' Calls Copy on Storage and on HardDiskList, so the new object does not point at this
        ''' instance's children.
        ''' </summary>
        Public Function Copy() As CStorageInf
            Dim objInfo As New CStorageInf
            With objInfo
                .Storage = Me.Storage.Copy
                .HardDiskList = HardDiskList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks Storage first and then HardDiskList, and returns False at the first mismatch.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                If Not Me.Storage.Equals(.Storage) Then Return False
                If Not HardDiskList.Equals(.HardDiskList) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Holds certificate fields, most of them as text, plus nested Validity and
    ''' SubjectPublicKeyInfo objects.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.AdminInfo")> _
    Public Class CTbsCertificateInf
        Public Property Version() As String = ""
        Public Property SerialNumber() As String = ""
        Public Property Signature() As String = ""
        Public Property Issuer() As String = ""
        Public Property Validity() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Certificate.CCertificateInfValidity
        Public Property Subject() As String = ""
        Public Property SubjectPublicKeyInfo() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Certificate.CSubjectPublicKeyInfo
        Public Property SignatureAlgorithm() As String = ""
        Public Property SignatureValue() As String = ""

        ''' <summary>
        ''' Only the two nested objects need building here, because the string properties already
        ''' have initializers.
        ''' </summary>
        Sub New()
            Validity = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Certificate.CCertificateInfValidity
            SubjectPublicKeyInfo = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Certificate.CSubjectPublicKeyInfo
        End Sub

        ''' <summary>
        ''' The seven string fields are copied by reference, which is enough for immutable strings,
        ''' while Validity and SubjectPublicKeyInfo are copied through their own Copy methods.
        ''' </summary>
        Public Function Copy() As CTbsCertificateInf
            Dim objInfo As New CTbsCertificateInf
            With objInfo
                .Version = Me.Version
                .SerialNumber = SerialNumber
                .Signature = Signature
                .Issuer = Issuer
                .Validity = Validity.Copy
                .Subject = Subject
                .SubjectPublicKeyInfo = SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = SignatureAlgorithm
                .SignatureValue = SignatureValue
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Compares all nine fields in declaration order with ordinal string equality and delegates
        ''' to the nested objects' Equals for Validity and SubjectPublicKeyInfo. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            With objInfo
                If Not Me.Version.Equals(.Version) Then Return False
                If Not SerialNumber.Equals(.SerialNumber) Then Return False
                If Not Signature.Equals(.Signature) Then Return False
                If Not Issuer.Equals(.Issuer) Then Return False
                If Not Validity.Equals(.Validity) Then Return False
                If Not Subject.Equals(.Subject) Then Return False
                If Not SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then Return False
                If Not SignatureAlgorithm.Equals(.SignatureAlgorithm) Then Return False
                If Not SignatureValue.Equals(.SignatureValue) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
