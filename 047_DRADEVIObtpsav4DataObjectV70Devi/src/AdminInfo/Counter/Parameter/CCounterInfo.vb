' Defines the XML-serializable entry types stored in the counter lists. Six classes share one
' shape, a Type name and a Count kept as text. CBySizeCounterInfo instead carries Index, SizeCode,
' PaperType and Count, plus twenty CustomPaper name constants. Every class has a Copy that creates
' a fresh instance and assigns each property, and an Equals overload that compares the same
' properties as exact strings and stops at the first difference. The lists' lookup methods match
' on Type or SizeCode and convert Count to Int64 only when it is read.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
#Region "CTotalCounterInfo"
    ''' <summary>
    ''' 総合カウンター情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo

#Region "Property"
        ''' <summary>
        ''' Both fields start as empty strings, so a new entry can be copied and compared without
        ''' null checks. Its Count cannot be converted by the lists' lookups until a number is set,
        ''' because an empty string throws FormatException there.
        ''' </summary>
        Private myType As String = ""
        ''' <summary>
        ''' Count stays as the text it was given and is never parsed here, so "007" and "7" are
        ''' stored and compared as different values.
        ''' </summary>
        Private myCount As String = ""

        ''' <summary>
        ''' This text is what CTotalCounterInfoList.GetByType compares, exactly and
        ''' case-sensitively, with the name of an ETotalCounterType2 member.
        ''' </summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' クラスコピー
        ''' </summary>
        Public Function Copy() As CTotalCounterInfo
            ' Both properties are immutable strings, so assigning them gives the copy state that
            ' is fully independent of this instance.
            Dim objNewInstance As New CTotalCounterInfo
            With Me
                objNewInstance.Type = .Type
                objNewInstance.Count = .Count
            End With
            Return (objNewInstance)
        End Function

        ''' <summary>
        ''' 同値比較処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            ' objInfo must not be Nothing, because With dereferences it. A Nothing property on the
            ' other side only yields False, while a Nothing property here throws
            ' NullReferenceException.
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                ' This is an exact text comparison: Count "10" against "10 " gives False, even
                ' though both convert to 10 in the lists' lookups.
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region "CScanFaxCounterInfo"

    ''' <summary>
    ''' Entry type for CScanFaxCounterInfoList. Its Type is matched there against member names from
    ''' either of that list's enums.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo

#Region "Property"
        ''' <summary>
        ''' Empty defaults keep Copy and Equals free of null checks on a fresh entry.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' クラスコピー
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfo
            ' Copies both strings, so the lists' Copy methods produce entries that share nothing
            ' mutable with the source.
            Dim objNewInstance As New CScanFaxCounterInfo
            With Me
                objNewInstance.Type = .Type
                objNewInstance.Count = .Count
            End With
            Return (objNewInstance)
        End Function

        ''' <summary>
        ''' 同値比較処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            ' Returns False at the first differing property; Type is checked before Count.
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region "CCopyCounterInfo"
    ''' <summary>
    ''' Same Type and Count shape, with the same copy and comparison behaviour as the other counter
    ''' entries.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo
#Region "Property"
        Private myType As String = ""
        Private myCount As String = ""
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' New instance with Type and Count assigned from this one.
        ''' </summary>
        Public Function Copy() As CCopyCounterInfo
            Dim objNewInstance As New CCopyCounterInfo
            With Me
                objNewInstance.Type = .Type
                objNewInstance.Count = .Count
            End With
            Return (objNewInstance)
        End Function

        ''' <summary>
        ''' This Equals has no Overrides, so Object.Equals(Object) calls and list lookups such as
        ''' IndexOf do not reach it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function
    End Class

#End Region

#Region "CModeCounterInfo"
    ''' <summary>
    ''' Entry type held by CModeCounterInfoList, whose callers compare Type themselves because that
    ''' list has no lookup.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo

#Region "Property"
        Private myType As String = ""
        Private myCount As String = ""

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Produces the per-element copies that CModeCounterInfoList.Copy adds to its new list.
        ''' </summary>
        Public Function Copy() As CModeCounterInfo
            Dim objNewInstance As New CModeCounterInfo
            With Me
                objNewInstance.Type = .Type
                objNewInstance.Count = .Count
            End With
            Return (objNewInstance)
        End Function

        ''' <summary>
        ''' Used by CModeCounterInfoList.Equals for each position. Two entries match only when both
        ''' strings are identical.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region "CPrintCounterInfo"
    ''' <summary>
    ''' Entry type for CPrintCounterInfoList. Both of that list's lookups, GetByType and
    ''' GetByTypeA4, find entries of this class by Type.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo

#Region "Property"
        ''' <summary>
        ''' Type must hold a member name of the print counter enums, such as "BwTotal", for a lookup
        ''' to reach this entry.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' クラスコピー
        ''' </summary>
        Public Function Copy() As CPrintCounterInfo
            ' Called once per element by CPrintCounterInfoList.Copy.
            Dim objNewInstance As New CPrintCounterInfo
            With Me
                objNewInstance.Type = .Type
                objNewInstance.Count = .Count
            End With
            Return (objNewInstance)
        End Function

        ''' <summary>
        ''' 同値比較処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            ' Case-sensitive, so "BwTotal" and "bwtotal" differ here just as they do in the
            ' lookups.
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region "CPaperSheetCounterInfo"
    ''' <summary>
    ''' Same Type and Count shape. Two instances are equal only when both strings match exactly.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPaperSheetCounterInfo

#Region "Property"
        Private myType As String = ""
        Private myCount As String = ""

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' クラスコピー
        ''' </summary>
        Public Function Copy() As CPaperSheetCounterInfo
            ' Field-for-field copy of the two strings.
            Dim objNewInstance As New CPaperSheetCounterInfo
            With Me
                objNewInstance.Type = .Type
                objNewInstance.Count = .Count
            End With
            Return (objNewInstance)
        End Function

        ''' <summary>
        ''' 同値比較処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPaperSheetCounterInfo) As Boolean
            ' objInfo must be non-null; the first differing string returns False.
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region "CBySizeCounterInfo"
    ''' <summary>
    ''' サイズ別カウンタ
    ''' </summary>
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo

        ' サイズ識別情報
#Region "Const"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper1
        ''' </summary>
        Public Const CUSTOMPAPER1 As String = "CustomPaper1"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper2
        ''' </summary>
        Public Const CUSTOMPAPER2 As String = "CustomPaper2"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper3
        ''' </summary>
        Public Const CUSTOMPAPER3 As String = "CustomPaper3"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper4
        ''' </summary>
        Public Const CUSTOMPAPER4 As String = "CustomPaper4"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper5
        ''' </summary>
        Public Const CUSTOMPAPER5 As String = "CustomPaper5"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper6
        ''' </summary>
        Public Const CUSTOMPAPER6 As String = "CustomPaper6"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper7
        ''' </summary>
        Public Const CUSTOMPAPER7 As String = "CustomPaper7"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper8
        ''' </summary>
        Public Const CUSTOMPAPER8 As String = "CustomPaper8"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper9
        ''' </summary>
        Public Const CUSTOMPAPER9 As String = "CustomPaper9"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper10
        ''' </summary>
        Public Const CUSTOMPAPER10 As String = "CustomPaper10"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper11
        ''' </summary>
        Public Const CUSTOMPAPER11 As String = "CustomPaper11"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper12
        ''' </summary>
        Public Const CUSTOMPAPER12 As String = "CustomPaper12"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper13
        ''' </summary>
        Public Const CUSTOMPAPER13 As String = "CustomPaper13"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper14
        ''' </summary>
        Public Const CUSTOMPAPER14 As String = "CustomPaper14"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper15
        ''' </summary>
        Public Const CUSTOMPAPER15 As String = "CustomPaper15"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper16
        ''' </summary>
        Public Const CUSTOMPAPER16 As String = "CustomPaper16"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper17
        ''' </summary>
        Public Const CUSTOMPAPER17 As String = "CustomPaper17"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper18
        ''' </summary>
        Public Const CUSTOMPAPER18 As String = "CustomPaper18"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper19
        ''' </summary>
        Public Const CUSTOMPAPER19 As String = "CustomPaper19"
        ''' <summary>
        ''' カスタムサイズ識別情報: Custom Paper20
        ''' </summary>
        Public Const CUSTOMPAPER20 As String = "CustomPaper20"
#End Region

#Region "Property"
        ''' <summary>
        ''' Index is text like the other fields and does not set the entry's position in the list;
        ''' that position comes from Add or Insert. None of the CUSTOMPAPER values equals an
        ''' EComSizeCode member name, so an entry whose SizeCode holds one of them can be found by
        ''' scanning the list but not through CBySizeCounterInfoList.GetByType.
        ''' </summary>
        Private myIndex As String = ""
        ''' <summary>
        ''' SizeCode is the key that CBySizeCounterInfoList.GetByType matches; for example, "A4" is
        ''' found by EComSizeCode.A4.
        ''' </summary>
        Private mySizeCode As String = ""
        ''' <summary>
        ''' PaperType is copied and compared but plays no part in the size lookup. Entries that
        ''' differ only in PaperType are therefore distinct to Equals yet indistinguishable to
        ''' GetByType, which returns the first of them.
        ''' </summary>
        Private myPaperType As String = ""
        Private myCount As String = ""
        Public Property Index As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property SizeCode As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        Public Property PaperType As String
            Get
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
        End Property


        ''' <summary>
        ''' Like the other counters, the count is held as text and converted only when read through
        ''' GetByType.
        ''' </summary>
        Public Property Count As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' クラスコピー
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfo
            ' All four properties are copied. A property added to the class must also be added
            ' here and to Equals, or copies will lose it and still compare equal.
            Dim objNewInstance As New CBySizeCounterInfo
            With Me
                objNewInstance.Index = .Index
                objNewInstance.SizeCode = .SizeCode
                objNewInstance.PaperType = .PaperType
                objNewInstance.Count = .Count
            End With
            Return (objNewInstance)
        End Function

        ''' <summary>
        ''' 同値比較処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            ' Index is compared first, then SizeCode, PaperType and Count. The first mismatch
            ' returns False, so the order affects only how early the method stops, not the result.
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.SizeCode.Equals(.SizeCode) = False Then Return False
                If Me.PaperType.Equals(.PaperType) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function
    End Class

#End Region

End Namespace
