' Carries device counter values as XML-serializable records and typed lists, with every value
' stored as a string. Each record pairs a category key (Type, or SizeCode for the size records)
' with a Count string. Each record has a Copy that builds a fresh instance with the same field
' values, and an Equals overload that compares fields in order and stops at the first difference.
' Each list wraps CollectionBase, adds typed access, copies element by element and compares
' elements by position. Four lists also offer GetByType: it turns an enum member's name into the
' key string, returns the first matching entry's Count parsed as a Long, and returns -1 when
' nothing matches.
Imports System

Namespace AdminInfo.Counter.Parameter
    '------------------------------------------------------------------------------------------------------------------------------
    ' TotalCounterInfo
    '------------------------------------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo
#Region "Constructor"
        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to rebuild the record. Both
        ''' fields start as empty strings, so two new instances already compare equal.
        ''' </summary>
        Public Sub New()

        End Sub

        'copy constructor
        Public Function Copy() As CTotalCounterInfo
            ' Builds a separate instance and assigns each property; strings are immutable, so
            ' later changes to the copy's Type or Count never reach the source.
            Dim _CTotalCounterInfo As New CTotalCounterInfo
            With _CTotalCounterInfo
                .Type = Type
                .Count = Count
            End With
            Return _CTotalCounterInfo
        End Function
#End Region

#Region "Compare Method"
        '--------------------------------------------------------------------------------------------------------------------------
        ' 機能：Equals処理
        ' 引数：True:TotalCounterInfo一覧
        ' 戻値：True：同じデータ,False:データ異なり		
        '--------------------------------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            ' objInfo must not be Nothing, because the With block reads its members directly; this
            ' instance's Type and Count must also be non-Nothing, since their Equals is called.
            ' String.Equals is ordinal and case-sensitive, so "Total" and "total" differ. This
            ' only overloads Equals and leaves Object.Equals(Object) as is, so collection lookups
            ' that go through Object.Equals still compare references.
            With objInfo

                'Type比較
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                'Count比較
                If Me.Count.Equals(.Count) = False Then
                    Return False
                End If

            End With
            ' Reached only when both fields match as text. For example, Count "120" against "120"
            ' passes, but "120" against "0120" returns False, even though both parse to the same
            ' number.
            Return True

        End Function
#End Region

#Region "Member Data"
        '集計区分
        Private myType As String = ""

        '項目値
        Private myCount As String = ""
#End Region

#Region "Property"
        '集計区分
        Public Property Type() As String
            Get
                ' CTotalCounterInfoList.GetByType matches this text against an enum member name,
                ' so it must spell that name exactly, with the same case.
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        '項目値
        Public Property Count() As String
            Get
                ' CTotalCounterInfoList.GetByType parses this with Convert.ToInt64, so it must
                ' hold a whole number in the Long range when read that way.
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

#End Region
    End Class
    '------------------------------------------------------------------------------------------------------------------------------
    ' CopyCounterInfo
    '------------------------------------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter.Parameter")> _
       Public Class CCopyCounterInfo
#Region "Constructor"
        ''' <summary>
        ''' The public parameterless constructor lets XmlSerializer create the record; both fields
        ''' start as empty strings.
        ''' </summary>
        Public Sub New()

        End Sub

        'copy constructor
        Public Function Copy() As CCopyCounterInfo
            ' Returns an independent instance holding the same Type and Count text.
            Dim _CCopyCounterInfo As New CCopyCounterInfo
            With _CCopyCounterInfo
                .Type = Type
                .Count = Count
            End With
            Return _CCopyCounterInfo
        End Function
#End Region

#Region "Compare Method"
        '--------------------------------------------------------------------------------------------------------------------------
        ' 機能：Equals処理
        ' 引数：True:CopyCounterInfo一覧
        ' 戻値：True：同じデータ,False:データ異なり		
        '--------------------------------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            ' Compares Type, then Count, with ordinal, case-sensitive String.Equals and returns at
            ' the first mismatch. objInfo and both fields of this instance must be non-Nothing.
            With objInfo

                'Type比較
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                'Count比較
                If Me.Count.Equals(.Count) = False Then
                    Return False
                End If

            End With
            ' Both fields matched as exact text.
            Return True

        End Function
#End Region

#Region "Member Data"
        '集計区分
        Private myType As String = ""

        '項目値
        Private myCount As String = ""
#End Region

#Region "Property"
        '集計区分
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        '項目値
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

#End Region
    End Class
    '------------------------------------------------------------------------------------------------------------------------------
    ' ModeCounterInfo
    '------------------------------------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter.Parameter")> _
       Public Class CModeCounterInfo
#Region "Constructor"
        ''' <summary>
        ''' Starts with empty Type and Count, so a default instance can be compared or copied right
        ''' away.
        ''' </summary>
        Public Sub New()

        End Sub

        'copy constructor
        Public Function Copy() As CModeCounterInfo
            ' The copy shares no mutable state with the source, because only immutable strings are
            ' assigned.
            Dim _CModeCounterInfo As New CModeCounterInfo
            With _CModeCounterInfo
                .Type = Type
                .Count = Count
            End With
            Return _CModeCounterInfo
        End Function
#End Region

#Region "Compare Method"
        '--------------------------------------------------------------------------------------------------------------------------
        ' 機能：Equals処理
        ' 引数：True:ModeCounterInfo一覧
        ' 戻値：True：同じデータ,False:データ異なり		
        '--------------------------------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            ' objInfo must not be Nothing. Type is checked first, so a Type mismatch returns
            ' before Count is read.
            With objInfo

                'Type比較
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                'Count比較
                If Me.Count.Equals(.Count) = False Then
                    Return False
                End If

            End With
            Return True

        End Function
#End Region

#Region "Member Data"
        '集計区分
        Private myType As String = ""

        '項目値
        Private myCount As String = ""
#End Region

#Region "Property"
        '集計区分
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        '項目値
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

#End Region
    End Class
    '------------------------------------------------------------------------------------------------------------------------------
    ' ModeCounterInfoList
    '------------------------------------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' CollectionBase keeps the items in an inner ArrayList. The typed Add and the default Item
        ''' property let XmlSerializer write and read back CModeCounterInfo elements; that also
        ''' needs this parameterless constructor.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "List Method"

        ''' <summary>
        ''' The getter casts the stored object back with CType. An index outside 0 to Count-1 raises
        ''' ArgumentOutOfRangeException, and CollectionBase refuses to store Nothing.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return CType(List.Item(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' CollectionBase raises ArgumentNullException for Nothing; otherwise the item is appended
        ''' and its index is returned, which equals the Count before the call.
        ''' </summary>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Dim _index As Integer
            _index = List.Add(value)
            Return _index
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match through Object.Equals, which the record does not
        ''' override, so an equal-valued but different instance is not found. IndexOf then gives -1,
        ''' and CollectionBase's Remove raises ArgumentException.
        ''' </summary>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Dim _index As Integer
            _index = List.IndexOf(value)
            Return _index
        End Function

        ''' <summary>
        ''' An index equal to Count appends; later items move up by one.
        ''' </summary>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As CModeCounterInfo)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Dim _isContains As Boolean
            _isContains = List.Contains(value)
            Return _isContains
        End Function

        'copy constructor

        Public Overloads Function Copy() As CModeCounterInfoList
            ' Fills a new list with element copies, so the two lists share no records; an empty
            ' list copies to an empty list.
            Dim _CModeCounterInfoList As New CModeCounterInfoList
            For i As Integer = 0 To Count - 1
                _CModeCounterInfoList.Add(Me(i).Copy())
            Next
            Return _CModeCounterInfoList
        End Function

#End Region

#Region "Equals Method"
        '--------------------------------------------------------------------------------------------------------------------------
        ' 機能：Equals処理
        ' 引数：True:ModeCounterInfo一覧
        ' 戻値：True：同じデータ,False:データ異なり		
        '--------------------------------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            ' Nothing never equals a list, not even an empty one.
            If objInfo Is Nothing Then
                Return False
            End If

            ' A length mismatch returns before any element is read, which also keeps the loop's
            ' index valid for both lists.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' The check is by position, so the same records in another order are unequal. Each
            ' pair goes through the element's own Equals, which can't take Nothing; that is never
            ' a problem here because CollectionBase never stores Nothing.
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            ' Two empty lists also arrive here and compare equal.
            Return True
        End Function
#End Region
    End Class
    '------------------------------------------------------------------------------------------------------------------------------
    ' PrintCounterInfo
    '------------------------------------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter.Parameter")> _
       Public Class CPrintCounterInfo
#Region "Constructor"
        ''' <summary>
        ''' XmlSerializer creates the record through this constructor; Type and Count start as empty
        ''' strings.
        ''' </summary>
        Public Sub New()

        End Sub

        'copy constructor
        Public Function Copy() As CPrintCounterInfo
            ' Copies both strings into a new record, which CPrintCounterInfoList.Copy uses for
            ' each element.
            Dim _CPrintCounterInfo As New CPrintCounterInfo
            With _CPrintCounterInfo
                .Type = Type
                .Count = Count
            End With
            Return _CPrintCounterInfo
        End Function
#End Region

#Region "Compare Method"
        '--------------------------------------------------------------------------------------------------------------------------
        ' 機能：Equals処理
        ' 引数：True:PrintCounterInfo一覧
        ' 戻値：True：同じデータ,False:データ異なり		
        '--------------------------------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            ' objInfo must not be Nothing. The fields are compared as ordinal text, Type before
            ' Count.
            With objInfo

                'Type比較
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                'Count比較
                If Me.Count.Equals(.Count) = False Then
                    Return False
                End If

            End With
            Return True

        End Function
#End Region

#Region "Member Data"
        '集計区分
        Private myType As String = ""

        '項目値
        Private myCount As String = ""
#End Region

#Region "Property"
        '集計区分
        Public Property Type() As String
            Get
                ' CPrintCounterInfoList.GetByType compares this with ETotalPrintCounterType member
                ' names, for example "BwTotal".
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        '項目値
        Public Property Count() As String
            Get
                ' Must parse with Convert.ToInt64 when read through
                ' CPrintCounterInfoList.GetByType.
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

#End Region
    End Class
    '------------------------------------------------------------------------------------------------------------------------------
    ' ScanFaxCounterInfo
    '------------------------------------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter.Parameter")> _
       Public Class CScanFaxCounterInfo
#Region "Constructor"
        ''' <summary>
        ''' Parameterless for XmlSerializer; the fields default to empty strings.
        ''' </summary>
        Public Sub New()

        End Sub

        'copy constructor
        Public Function Copy() As CScanFaxCounterInfo
            ' Gives CScanFaxCounterInfoList.Copy an independent record for each element.
            Dim _CScanFaxCounterInfo As New CScanFaxCounterInfo
            With _CScanFaxCounterInfo
                .Type = Type
                .Count = Count
            End With
            Return _CScanFaxCounterInfo
        End Function
#End Region

#Region "Compare Method"
        '--------------------------------------------------------------------------------------------------------------------------
        ' 機能：Equals処理
        ' 引数：True:ScanFaxCounterInfo一覧
        ' 戻値：True：同じデータ,False:データ異なり		
        '--------------------------------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            ' objInfo must not be Nothing. Returns False at the first field whose text differs,
            ' checking Type, then Count.
            With objInfo

                'Type比較
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                'Count比較
                If Me.Count.Equals(.Count) = False Then
                    Return False
                End If

            End With
            Return True

        End Function
#End Region

#Region "Member Data"
        '集計区分
        Private myType As String = ""

        '項目値
        Private myCount As String = ""
#End Region

#Region "Property"
        '集計区分
        Public Property Type() As String
            Get
                ' CScanFaxCounterInfoList.GetByType matches this against ETotalScanFaxCounterType
                ' names such as "FaxSend", with case counting.
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        '項目値
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

#End Region
    End Class
    '------------------------------------------------------------------------------------------------------------------------------
    ' BySizeCounterInfo
    '------------------------------------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter.Parameter")> _
       Public Class CBySizeCounterInfo
#Region "Constructor"
        ''' <summary>
        ''' All four fields start as empty strings, so a new record can be copied and compared at
        ''' once.
        ''' </summary>
        Public Sub New()

        End Sub

        'copy constructor
        Public Function Copy() As CBySizeCounterInfo
            ' Copies all four strings, including Index.
            Dim _CBySizeCounterInfo As New CBySizeCounterInfo
            With _CBySizeCounterInfo
                .Index = Index
                .SizeCode = SizeCode
                .PaperType = PaperType
                .Count = Count
            End With
            Return _CBySizeCounterInfo
        End Function
#End Region

#Region "Compare Method"
        '--------------------------------------------------------------------------------------------------------------------------
        ' 機能：Equals処理
        ' 引数：True:BySizeCounterInfo一覧
        ' 戻値：True：同じデータ,False:データ異なり		
        '--------------------------------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            ' Compares Index, SizeCode, PaperType and Count in that order, each as exact ordinal
            ' text, and returns at the first difference. objInfo and every field here must be
            ' non-Nothing.
            With objInfo

                'Index比較
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If

                'SizeCode比較
                If Me.SizeCode.Equals(.SizeCode) = False Then
                    Return False
                End If

                'PaperType比較
                If Me.PaperType.Equals(.PaperType) = False Then
                    Return False
                End If

                'Count比較
                If Me.Count.Equals(.Count) = False Then
                    Return False
                End If

            End With
            ' All four fields matched.
            Return True

        End Function
#End Region

#Region "Member Data"
        ''' <summary>
        ''' Twenty public string constants whose values are "CustomPaper1" to "CustomPaper20". None
        ''' of them names an EComSizeCode member, so GetByType never finds an entry keyed by one of
        ''' these values.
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

        'インデックス：後で割り当て
        Private myIndex As String = ""

        'SizeCode
        '用紙サイズコード
        Private mySizeCode As String = ""

        'PaperType
        '用紙タイプ
        Private myPaperType As String = ""

        '項目値
        Private myCount As String = ""
#End Region

#Region "Property"
        'インデックス：後で割り当て
        Public Property Index() As String
            Get
                ' Index takes part in Equals, so two records that differ only in Index are
                ' unequal.
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        'SizeCode
        '用紙サイズコード
        Public Property SizeCode() As String
            Get
                ' SizeCode is the key CBySizeCounterInfoList.GetByType searches; it must equal an
                ' EComSizeCode member name exactly, for example "A4".
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        'PaperType
        '用紙タイプ
        Public Property PaperType() As String
            Get
                ' PaperType affects only Copy and Equals; GetByType ignores it.
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
        End Property

        '項目値
        Public Property Count() As String
            Get
                ' Parsed with Convert.ToInt64 by GetByType, so it needs whole-number text.
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

#End Region
    End Class
    '------------------------------------------------------------------------------------------------------------------------------
    ' BySizeCounterInfoList
    '------------------------------------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' Typed CollectionBase list of size records, serialized under the Counter.Parameter XML
        ''' namespace.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "List Method"

        ''' <summary>
        ''' The CType in the getter can't fail on stored items, because only CBySizeCounterInfo
        ''' values come in through the typed members.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return CType(List.Item(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Dim _index As Integer
            _index = List.Add(value)
            Return _index
        End Function

        ''' <summary>
        ''' Finds a record by reference, not by field values, since lookup uses Object.Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            Dim _index As Integer
            _index = List.IndexOf(value)
            Return _index
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Raises ArgumentException when this exact instance is not in the list.
        ''' </summary>
        Public Overloads Sub Remove(ByVal value As CBySizeCounterInfo)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Dim _isContains As Boolean
            _isContains = List.Contains(value)
            Return _isContains
        End Function

        'copy constructor

        Public Overloads Function Copy() As CBySizeCounterInfoList
            ' The element copies keep the source order, so the copy Equals the source.
            Dim _CBySizeCounterInfoList As New CBySizeCounterInfoList
            For i As Integer = 0 To Count - 1
                _CBySizeCounterInfoList.Add(Me(i).Copy())
            Next
            Return _CBySizeCounterInfoList
        End Function

#End Region

#Region "Equals Method"
        '--------------------------------------------------------------------------------------------------------------------------
        ' 機能：Equals処理
        ' 引数：True:BySizeCounterInfo一覧
        ' 戻値：True：同じデータ,False:データ異なり		
        '--------------------------------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            ' A Nothing argument is unequal rather than an error.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Compares records at the same positions through CBySizeCounterInfo.Equals, so Index,
            ' SizeCode, PaperType and Count must all match.
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        'GetByTypeでは、Counterのタイプに適用するデータ集合を
        ', あらかじめ決まっているcodeを入れることで
        '対象群から該当するタイプの値を返す関数
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            ' Enum ToString gives the member name, for example EComSizeCode.A4 becomes "A4", and
            ' In8_1_2x14 stays "In8_1_2x14".
            Dim _FindCode As String = _Type.ToString()
            For i As Integer = 0 To Me.Count - 1
                ' Linear scan with ordinal, case-sensitive matching, so "a4" doesn't match; when
                ' several records share a SizeCode, the first one wins even if PaperType differs.
                If Me(i).SizeCode.Equals(_FindCode) = True Then
                    ' A record with SizeCode "A4" and Count "350" yields 350. Text that is not an
                    ' integer raises FormatException, and text beyond the Long range raises
                    ' OverflowException.
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next

            ' -1 means no record carries that SizeCode.
            Return -1
        End Function

        '共通コード
        Public Enum EComSizeCode
            ''' <summary>
            ''' GetByType turns each member name into the search key, so renaming a member changes
            ''' which SizeCode text matches.
            ''' </summary>
            A3
            B4
            A4
            B5                                                '追加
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
    End Class

End Namespace

Namespace AdminInfo.Counter
    '------------------------------------------------------------------------------------------------------------------------------
    ' TotalCounterInfoList
    '------------------------------------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' Lives in the Counter namespace, but holds Parameter.CTotalCounterInfo records.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "List Method"

        Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
            Get
                Return CType(List.Item(index), Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CTotalCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' CollectionBase rejects Nothing with ArgumentNullException; the return value is the new
        ''' item's position.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Dim _index As Integer
            _index = List.Add(value)
            Return _index
        End Function

        ''' <summary>
        ''' Matching is by reference, so a copy made with Copy is not found in the source list.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Dim _index As Integer
            _index = List.IndexOf(value)
            Return _index
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Dim _isContains As Boolean
            _isContains = List.Contains(value)
            Return _isContains
        End Function

        'copy constructor

        Public Overloads Function Copy() As CTotalCounterInfoList
            ' Each element is copied through CTotalCounterInfo.Copy, so editing the result leaves
            ' this list untouched.
            Dim _CTotalCounterInfoList As New CTotalCounterInfoList
            For i As Integer = 0 To Count - 1
                _CTotalCounterInfoList.Add(Me(i).Copy())
            Next
            Return _CTotalCounterInfoList
        End Function

#End Region

#Region "Equals Method"
        '--------------------------------------------------------------------------------------------------------------------------
        ' 機能：Equals処理
        ' 引数：True:TotalCounterInfo一覧
        ' 戻値：True：同じデータ,False:データ異なり		
        '--------------------------------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            ' Returns False for Nothing before any count check.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Order-sensitive: [Total, Paper] does not equal [Paper, Total].
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        '非intel機の集計項目はType属性がつき、
        'Total,Copy,Mode,Scan,Uuid,DeviceUuidに分かれる
        'GetByTypeでは、Counterのタイプに適用するデータ集合を
        ', あらかじめ決まっているcodeを入れることで
        '対象群から該当するタイプの値を返す関数
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            ' ETotalCounterType2.DuplexTotal becomes the search text "DuplexTotal".
            Dim _FindType As String = _Type.ToString()
            For i As Integer = 0 To Me.Count - 1
                ' Only Type is compared, as exact text; the first match stops the scan.
                If Me(i).Type.Equals(_FindType) = True Then
                    ' With entries {"Total","500"} and {"DuplexTotal","120"}, asking for
                    ' DuplexTotal skips index 0 and returns 120 from index 1. Non-numeric Count
                    ' raises FormatException.
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next

            ' -1 is returned when no entry's Type matches, including for an empty list.
            Return -1
        End Function

        'トータルカウンタ集計区分
        Public Enum ETotalCounterType2
            ''' <summary>
            ''' The member names are the Type strings GetByType looks for.
            ''' </summary>
            Total
            DuplexTotal
            Document
            Paper
            TotalLarge
            PrintPageTotal
        End Enum

#End Region
    End Class
    '------------------------------------------------------------------------------------------------------------------------------
    ' PrintCounterInfoList
    '------------------------------------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' Typed list of Parameter.CPrintCounterInfo records for the Counter XML namespace.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "List Method"

        Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                Return CType(List.Item(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPrintCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Appends and returns the index; Nothing is refused by CollectionBase.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Dim _index As Integer
            _index = List.Add(value)
            Return _index
        End Function

        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Dim _index As Integer
            _index = List.IndexOf(value)
            Return _index
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Dim _isContains As Boolean
            _isContains = List.Contains(value)
            Return _isContains
        End Function

        'copy constructor

        Public Overloads Function Copy() As CPrintCounterInfoList
            ' Produces a list of new records in the same order.
            Dim _CPrintCounterInfoList As New CPrintCounterInfoList
            For i As Integer = 0 To Count - 1
                _CPrintCounterInfoList.Add(Me(i).Copy())
            Next
            Return _CPrintCounterInfoList
        End Function

#End Region

#Region "Equals Method"
        '--------------------------------------------------------------------------------------------------------------------------
        ' 機能：Equals処理
        ' 引数：True:PrintCounterInfo一覧
        ' 戻値：True：同じデータ,False:データ異なり		
        '--------------------------------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            ' Nothing returns False, and a different length returns False.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        '非intel機の集計項目はType属性がつき、
        'Total,Copy,Mode,Scan,Uuid,DeviceUuidに分かれる
        'GetByTypeでは、Counterのタイプに適用するデータ集合を
        ', あらかじめ決まっているcodeを入れることで
        '対象群から該当するタイプの値を返す関数
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            ' The name of the ETotalPrintCounterType member, for example "FullColorLarge", is the
            ' Type text to find.
            Dim _FindType As String = _Type.ToString()
            For i As Integer = 0 To Me.Count - 1
                If Me(i).Type.Equals(_FindType) = True Then
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next

            ' -1 signals that no entry carries that Type.
            Return -1
        End Function

        '印刷枚数集計区分
        Public Enum ETotalPrintCounterType
            ''' <summary>
            ''' GetByType finds entries by these exact member names.
            ''' </summary>
            BwTotal
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
        End Enum

#End Region
    End Class
    '------------------------------------------------------------------------------------------------------------------------------
    ' ScanFaxCounterInfoList
    '------------------------------------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' Typed list of Parameter.CScanFaxCounterInfo records, serialized in the Counter
        ''' namespace.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "List Method"

        Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                Return CType(List.Item(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CScanFaxCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Dim _index As Integer
            _index = List.Add(value)
            Return _index
        End Function

        ''' <summary>
        ''' Uses reference matching through Object.Equals, not CScanFaxCounterInfo.Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Dim _index As Integer
            _index = List.IndexOf(value)
            Return _index
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Dim _isContains As Boolean
            _isContains = List.Contains(value)
            Return _isContains
        End Function

        'copy constructor

        Public Overloads Function Copy() As CScanFaxCounterInfoList
            ' Copies each record so the new list owns separate instances.
            Dim _CScanFaxCounterInfoList As New CScanFaxCounterInfoList
            For i As Integer = 0 To Count - 1
                _CScanFaxCounterInfoList.Add(Me(i).Copy())
            Next
            Return _CScanFaxCounterInfoList
        End Function

#End Region

#Region "Equals Method"
        '--------------------------------------------------------------------------------------------------------------------------
        ' 機能：Equals処理
        ' 引数：True:ScanFaxCounterInfo一覧
        ' 戻値：True：同じデータ,False:データ異なり		
        '--------------------------------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            ' An argument of Nothing is unequal; two empty lists are equal.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        '非intel機の集計項目はType属性がつき、
        'Total,Copy,Mode,Scan,Uuid,DeviceUuidに分かれる
        'GetByTypeでは、Counterのタイプに適用するデータ集合を
        ', あらかじめ決まっているcodeを入れることで
        '対象群から該当するタイプの値を返す関数
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            ' ETotalScanFaxCounterType.DocxOcrOn gives the search text "DocxOcrOn".
            Dim _FindType As String = _Type.ToString()
            For i As Integer = 0 To Me.Count - 1
                If Me(i).Type.Equals(_FindType) = True Then
                    ' Returns the first match's Count as a Long; Convert.ToInt64 raises on text
                    ' that is not an integer or is out of range.
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next

            ' -1 when no entry's Type equals the requested name.
            Return -1
        End Function

        'ScanFaxカウンタ集計区分
        Public Enum ETotalScanFaxCounterType
            ''' <summary>
            ''' Each member's name must equal the Type text stored in a record for GetByType to find
            ''' it.
            ''' </summary>
            DocumentReadTotal
            DocumentReadLarge
            FaxReceive
            FaxSend
            ScanPrintBwTotal
            ScanPrintColorTotal
            ScanPrintBwLarge
            ScanPrintColorLarge
            DocxOcrOff
            DocxOcrOn
            XlsxOcrOff
            XlsxOcrOn
            PptxOcrOff
            PptxOcrOn
        End Enum

#End Region
    End Class

End Namespace
