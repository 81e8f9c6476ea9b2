' Holds counter, storage and certificate readings as plain data objects whose values are kept as
' strings, plus typed lists over CollectionBase for the counter entries. Each class has a Copy
' that builds a new instance and carries its values over. List Copy methods copy item by item
' through the element's own Copy, and composite classes call Copy on their members. A typed Equals
' overload compares field by field or position by position and returns False at the first
' difference. GetByType turns an enum member into its name, finds the first entry whose text
' matches, and converts that entry's Count to Long.
Namespace AdminInfo.Counter

  ''' <summary>CTotalCounterInfoリスト</summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Counter")> _
  Public Class CTotalCounterInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' Public parameterless constructor, which XmlSerializer needs in order to create the list when
    ''' it reads XML.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Typed indexer over CollectionBase.List; an index outside 0 to Count - 1 throws
    ''' ArgumentOutOfRangeException, and the getter's cast only holds because the typed members
    ''' below put nothing else in List.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
      Get
        Return CType(List.Item(index), Parameter.CTotalCounterInfo)
      End Get
      Set(ByVal value As Parameter.CTotalCounterInfo)
        List.Item(index) = value
      End Set
    End Property

    ''' <summary>
    ''' Returns the index where the item was appended. Going through List runs CollectionBase's
    ''' OnValidate, which rejects Nothing with ArgumentNullException, so the loops below never meet
    ''' a Nothing element.
    ''' </summary>
    Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
      Return List.Add(value)
    End Function ' Add

    ''' <summary>
    ''' List.IndexOf matches with Object.Equals(Object), which the element's typed Equals overload
    ''' does not override. A separate instance with identical Type and Count is therefore not found,
    ''' and the result is -1.
    ''' </summary>
    Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
      Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
      List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Removes the first entry that is the same reference; CollectionBase throws ArgumentException
    ''' when no such reference is in the list.
    ''' </summary>
    Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
      List.Remove(value)
    End Sub

    ''' <summary>
    ''' Like IndexOf, this tests reference identity, not equal field values.
    ''' </summary>
    Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
      Return List.Contains(value)
    End Function

    ''' <summary>
    ''' Deep copy: each element is copied through CTotalCounterInfo.Copy, so later edits to the
    ''' result's items leave this list untouched; an empty list gives an empty list.
    ''' </summary>
    Public Function Copy() As CTotalCounterInfoList
      Dim objList As New CTotalCounterInfoList
      For i As Integer = 0 To Count - 1
        objList.Add(Me(i).Copy())
      Next
      Return objList
    End Function

    ''' <summary>
    ''' Order-sensitive: [A, B] against [B, A] is False even with the same items. Two empty lists
    ''' are equal, and Nothing is False. Called through an Object reference, this overload is
    ''' bypassed and reference equality applies.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
      If objInfo Is Nothing Then Return False
      If objInfo.Count <> Count Then Return False
      For i As Integer = 0 To Count - 1
        If Not objInfo(i).Equals(Me(i)) Then Return False
      Next
      Return True
    End Function

    ''' <summary>
    ''' Looks a counter up by name: Total becomes "Total", compared ordinally and case-sensitively
    ''' with each Type. Entry {Type "Total", Count "12345"} returns 12345, and the first match wins
    ''' if a name repeats. -1 means no entry matched. A Count of "" makes Convert.ToInt64 throw
    ''' FormatException.
    ''' </summary>
    Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
      Dim strType As String = _Type.ToString()
      For i As Integer = 0 To Count - 1
        If Me(i).Type.Equals(strType) Then
          Return Convert.ToInt64(Me(i).Count)
        End If
      Next
      Return -1
    End Function

    ''' <summary>Counter一覧タイプ</summary>
    Public Enum ETotalCounterType2
      ' Page Counter
      Total = 0
      ''' <summary>
      ''' Members after Total get 1, 2, 3 and so on, but GetByType uses only the member name.
      ''' Renaming a member changes which Type text it finds, while reordering members does not.
      ''' </summary>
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

End Namespace ' DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminInfo.Counter
Namespace AdminInfo.Counter.Parameter

  ''' <summary>CBySizeCounterInfo</summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Counter.Parameter")> _
  Public Class CBySizeCounterInfo

#Region "Constant"
    ''' <summary>
    ''' Twenty fixed strings, "CustomPaper1" to "CustomPaper20". Being Const, their values are
    ''' compiled into every caller, so a change here only reaches callers that are rebuilt.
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

#End Region


    ''' <summary>
    ''' All four values are text, including Count, so numeric meaning is only applied where a caller
    ''' converts it.
    ''' </summary>
    Private myIndex As String ' Get, Set
    Private mySizeCode As String ' Get, Set
    Private myPaperType As String ' Get, Set
    Private myCount As String ' Get, Set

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
    ''' Starting every field at "" lets Copy and Equals call String methods without a null check; a
    ''' setter that assigns Nothing removes that guarantee.
    ''' </summary>
    Public Sub New()
      myIndex = ""
      mySizeCode = ""
      myPaperType = ""
      myCount = ""
    End Sub
    ''' <summary>
    ''' Strings are immutable, so sharing the same string references gives a copy that no later edit
    ''' to this object can reach.
    ''' </summary>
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
    ''' Compares the four strings ordinally: Count "10" and "010" differ because they are compared
    ''' as text. A Nothing argument throws NullReferenceException at the first field read.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
      With objInfo
        If Not Index.Equals(.Index) Then Return False
        If Not SizeCode.Equals(.SizeCode) Then Return False
        If Not PaperType.Equals(.PaperType) Then Return False
        If Not Count.Equals(.Count) Then Return False
      End With
      Return True
    End Function

  End Class

  ''' <summary>CBySizeCounterInfoリスト</summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Counter.Parameter")> _
  Public Class CBySizeCounterInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' Parameterless constructor for XmlSerializer; the list starts empty.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Typed indexer; an index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
      Get
        Return CType(List.Item(index), CBySizeCounterInfo)
      End Get
      Set(ByVal value As CBySizeCounterInfo)
        List.Item(index) = value
      End Set
    End Property

    ''' <summary>
    ''' Returns the new index; CollectionBase rejects Nothing with ArgumentNullException.
    ''' </summary>
    Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
      Return List.Add(value)
    End Function ' Add

    ''' <summary>
    ''' IndexOf, Remove and Contains match by reference identity, because the element's typed Equals
    ''' does not override Object.Equals.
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
    ''' Builds a fresh list of CBySizeCounterInfo.Copy results, so items are not shared with the
    ''' source.
    ''' </summary>
    Public Function Copy() As CBySizeCounterInfoList
      Dim objList As New CBySizeCounterInfoList
      For i As Integer = 0 To Count - 1
        objList.Add(Me(i).Copy())
      Next
      Return objList
    End Function

    ''' <summary>
    ''' Index-by-index comparison of all four fields of each item; order matters, and two empty
    ''' lists are equal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
      If objInfo Is Nothing Then Return False
      If objInfo.Count <> Count Then Return False
      For i As Integer = 0 To Count - 1
        If Not objInfo(i).Equals(Me(i)) Then Return False
      Next
      Return True
    End Function

    ''' <summary>
    ''' Matches only on SizeCode, so Index and PaperType are ignored. With entries for A4 on two
    ''' paper types, In8_1_2x11 style names aside, A4 yields "A4", and the Count of whichever A4
    ''' entry comes first is returned. -1 means no entry has that code.
    ''' </summary>
    Public Function GetByType(ByVal _Type As EComSizeCode) As Long
      Dim strType As String = _Type.ToString()
      For i As Integer = 0 To Count - 1
        If Me(i).SizeCode.Equals(strType) Then
          Return Convert.ToInt64(Me(i).Count)
        End If
      Next
      Return -1
    End Function

    ''' <summary>
    ''' Starts at A3 = 0 by default. GetByType matches on member names such as "In8_1_2x11", so
    ''' those names must equal the SizeCode text exactly.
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

  ''' <summary>ModeCounterInfo</summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Counter.Parameter")> _
  Public Class CModeCounterInfo
    ''' <summary>
    ''' Both values are text; the constructor sets them to "" so Equals can call String.Equals on
    ''' them.
    ''' </summary>
    Private myType As String ' Get, Set
    Private myCount As String ' Get, Set

    Public Property Type() As String
      Get
        Return myType
      End Get
      Set(ByVal Value As String)
        myType = Value
      End Set
    End Property

    ''' <summary>値</summary>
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
    ''' Shares the immutable strings, giving an independent copy.
    ''' </summary>
    Public Function Copy() As CModeCounterInfo
      Dim objInfo As New CModeCounterInfo
      With objInfo
        .Type = Type
        .Count = Count
      End With
      Return objInfo
    End Function
    ''' <summary>
    ''' Ordinal, case-sensitive comparison of Type and then Count; a Nothing argument throws
    ''' NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
      With objInfo
        If Not Type.Equals(.Type) Then Return False
        If Not Count.Equals(.Count) Then Return False
      End With
      Return True
    End Function

  End Class

  ''' <summary>ModeCounterInfoList</summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Counter.Parameter")> _
  Public Class CModeCounterInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' Parameterless constructor for XmlSerializer.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Typed indexer over CollectionBase.List; bad indexes throw ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
      Get
        Return CType(List.Item(index), CModeCounterInfo)
      End Get
      Set(ByVal value As CModeCounterInfo)
        List.Item(index) = value
      End Set
    End Property

    ''' <summary>
    ''' Returns the index where the item was appended; CollectionBase rejects Nothing.
    ''' </summary>
    Public Function Add(ByVal value As CModeCounterInfo) As Integer
      Return List.Add(value)
    End Function ' Add

    ''' <summary>
    ''' IndexOf, Remove and Contains work by reference, not by Type and Count.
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
    ''' Item-by-item copy through CModeCounterInfo.Copy.
    ''' </summary>
    Public Function Copy() As CModeCounterInfoList
      Dim objList As New CModeCounterInfoList
      For i As Integer = 0 To Count - 1
        objList.Add(Me(i).Copy())
      Next
      Return objList
    End Function

    ''' <summary>
    ''' Order-sensitive item comparison; Nothing gives False, and lists of different length are
    ''' unequal without checking any item.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
      If objInfo Is Nothing Then Return False
      If objInfo.Count <> Count Then Return False
      For i As Integer = 0 To Count - 1
        If Not objInfo(i).Equals(Me(i)) Then Return False
      Next
      Return True
    End Function

  End Class

  ''' <summary>PaperSheet</summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Counter.Parameter")> _
  Public Class CPaperSheetCounterInfo
    ''' <summary>
    ''' Same Type and Count text pair as the other counter entries; both start as "".
    ''' </summary>
    Private myType As String ' Get, Set
    Private myCount As String ' GET, SET

    ''' <summary>型番号(A0/A1)</summary>
    Public Property Type() As String
      Get
        Return myType
      End Get
      Set(ByVal Value As String)
        myType = Value
      End Set
    End Property

    ''' <summary>値</summary>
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
    ''' New instance with the same two strings.
    ''' </summary>
    Public Function Copy() As CPaperSheetCounterInfo
      Dim objInfo As New CPaperSheetCounterInfo
      With objInfo
        .Type = Type
        .Count = Count
      End With
      Return objInfo
    End Function
    ''' <summary>
    ''' Compares Type, then Count, ordinally; stops at the first mismatch.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CPaperSheetCounterInfo) As Boolean
      With objInfo
        If Not Type.Equals(.Type) Then Return False
        If Not Count.Equals(.Count) Then Return False
      End With
      Return True
    End Function

  End Class

  ''' <summary>PrintCounterInfo</summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Counter.Parameter")> _
  Public Class CPrintCounterInfo
    ''' <summary>
    ''' Text Type and Count pair, initialised to "" in the constructor.
    ''' </summary>
    Private myType As String ' Get, Set
    Private myCount As String ' Get, Set

    ''' <summary>型番号(FULLCOLOR1/FULLCOLOR2)</summary>
    Public Property Type() As String
      Get
        Return myType
      End Get
      Set(ByVal Value As String)
        myType = Value
      End Set
    End Property

    ''' <summary>値</summary>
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
    ''' New instance carrying the same Type and Count strings.
    ''' </summary>
    Public Function Copy() As CPrintCounterInfo
      Dim objInfo As New CPrintCounterInfo
      With objInfo
        .Type = Type
        .Count = Count
      End With
      Return objInfo
    End Function
    ''' <summary>
    ''' Field-wise ordinal comparison; a Nothing argument throws NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
      With objInfo
        If Not Type.Equals(.Type) Then Return False
        If Not Count.Equals(.Count) Then Return False
      End With
      Return True
    End Function

  End Class

  ''' <summary>ScanFaxCounterInfo</summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Counter.Parameter")> _
  Public Class CScanFaxCounterInfo
    ''' <summary>
    ''' Text Type and Count pair, initialised to "".
    ''' </summary>
    Private myType As String ' Get, Set
    Private myCount As String ' Get, Set

    Public Property Type() As String
      Get
        Return myType
      End Get
      Set(ByVal Value As String)
        myType = Value
      End Set
    End Property

    ''' <summary>値</summary>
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
    ''' Copies both strings into a new instance.
    ''' </summary>
    Public Function Copy() As CScanFaxCounterInfo
      Dim objInfo As New CScanFaxCounterInfo
      With objInfo
        .Type = Type
        .Count = Count
      End With
      Return objInfo
    End Function
    ''' <summary>
    ''' Type first, then Count; either difference returns False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
      With objInfo
        If Not Type.Equals(.Type) Then Return False
        If Not Count.Equals(.Count) Then Return False
      End With
      Return True
    End Function

  End Class

  ''' <summary>CopyCounterInfo</summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Counter.Parameter")> _
  Public Class CCopyCounterInfo
    ''' <summary>
    ''' Text Type and Count pair, initialised to "".
    ''' </summary>
    Private myType As String ' Get, Set
    Private myCount As String ' Get, Set

    ''' <summary>型番号 (TOTALLARGE1/TOTALLARGE2/LARGE1/ LARGE2/LARGE1FULLCOLOR1/ LARGE1FULLCOLOR2) </summary>
    Public Property Type() As String
      Get
        Return myType
      End Get
      Set(ByVal Value As String)
        myType = Value
      End Set
    End Property

    ''' <summary>値</summary>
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
    ''' Returns a new instance with the same two strings.
    ''' </summary>
    Public Function Copy() As CCopyCounterInfo
      Dim objInfo As New CCopyCounterInfo
      With objInfo
        .Type = Type
        .Count = Count
      End With
      Return objInfo
    End Function
    ''' <summary>
    ''' Ordinal field comparison, so "large1" and "LARGE1" are different types.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
      With objInfo
        If Not Type.Equals(.Type) Then Return False
        If Not Count.Equals(.Count) Then Return False
      End With
      Return True
    End Function

  End Class

  ''' <summary>CTotalCounterInfo</summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Counter.Parameter")> _
  Public Class CTotalCounterInfo
    ''' <summary>
    ''' Type holds the enum member name that CTotalCounterInfoList.GetByType compares against, and
    ''' Count holds the text it converts to Long.
    ''' </summary>
    Private myType As String ' Get, Set
    Private myCount As String ' Get, Set

    ''' <summary>Counter一覧タイプへの値</summary>
    Public Property Type() As String
      Get
        Return myType
      End Get
      Set(ByVal Value As String)
        myType = Value
      End Set
    End Property

    ''' <summary>Count数</summary>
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
    ''' Used by CTotalCounterInfoList.Copy for each element.
    ''' </summary>
    Public Function Copy() As CTotalCounterInfo
      Dim objInfo As New CTotalCounterInfo
      With objInfo
        .Type = Type
        .Count = Count
      End With
      Return objInfo
    End Function
    ''' <summary>
    ''' Used by CTotalCounterInfoList.Equals; compares Type, then Count, ordinally.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
      With objInfo
        If Not Type.Equals(.Type) Then Return False
        If Not Count.Equals(.Count) Then Return False
      End With
      Return True
    End Function
  End Class

End Namespace ' DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo

  ''' <summary>CPaperSheetInfo</summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.AdminInfo")> _
  Public Class CPaperSheetInfo

    ''' <summary>
    ''' Creating the three lists at declaration means a new instance exposes empty lists instead of
    ''' Nothing, which Copy and Equals rely on when they call into them.
    ''' </summary>
    Private myFullColorCounterList As New Counter.CPaperSheetInfoList
    Private myBlackCounterList As New Counter.CPaperSheetInfoList
    Private myDoubleColorCounterList As New Counter.CPaperSheetInfoList

    ''' <summary>フルカラー Paper Sheet Listの値を取得、設定します。</summary>
    ''' <value>
    ''' フルカラー Paper Sheet Listを取得、設定します。
    ''' </value>
    Public Property FullColorCounterInfoList() As Counter.CPaperSheetInfoList
      Get
        Return myFullColorCounterList
      End Get
      Set(ByVal Value As Counter.CPaperSheetInfoList)
        myFullColorCounterList = Value
      End Set
    End Property

    ''' <summary>ブラック Paper Sheet Listの値を取得、設定します。</summary>
    ''' <value>
    ''' ブラック Paper Sheet Listを取得、設定します
    ''' </value>
    Public Property BlackCounterInfoList() As Counter.CPaperSheetInfoList
      Get
        Return myBlackCounterList
      End Get
      Set(ByVal Value As Counter.CPaperSheetInfoList)
        myBlackCounterList = Value
      End Set
    End Property

    ''' <summary>デュアルカラー Paper Sheet Listの値を取得、設定します。</summary>
    ''' <value>
    ''' デュアルカラー Paper Sheet Listを取得、設定します
    ''' </value>
    Public Property DoubleColorCounterInfoList() As Counter.CPaperSheetInfoList
      Get
        Return myDoubleColorCounterList
      End Get
      Set(ByVal Value As Counter.CPaperSheetInfoList)
        myDoubleColorCounterList = Value
      End Set
    End Property

    ''' <summary>
    ''' Field initialisers run after MyBase.New, so the three lists exist once construction returns.
    ''' </summary>
    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' Replaces the new object's fresh lists with the results of each list's own Copy. A list
    ''' property set to Nothing makes this throw NullReferenceException.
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
    ''' Compares full colour, then black, then double colour lists through their own Equals; a
    ''' Nothing argument throws at the first read.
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
  ''' Pairs one storage object with a hard disk list; both are created at declaration, so neither is
  ''' Nothing on a new instance.
  ''' </summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.AdminInfo")> _
  Public Class CStorageInf

    Private myStorage As New AdminInfo.Storage.CStorage
    Private myHardDiskList As New AdminInfo.Storage.CHardDiskList

    Public Property Storage() As AdminInfo.Storage.CStorage
      Get
        Return myStorage
      End Get
      Set(ByVal Value As AdminInfo.Storage.CStorage)
        myStorage = Value
      End Set
    End Property

    Public Property HardDiskList() As AdminInfo.Storage.CHardDiskList
      Get
        Return myHardDiskList
      End Get
      Set(ByVal Value As AdminInfo.Storage.CHardDiskList)
        myHardDiskList = Value
      End Set
    End Property

    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' Builds a new instance and replaces both members with their own Copy results.
    ''' </summary>
    Public Function Copy() As CStorageInf
      Dim objInfo As New CStorageInf
      With objInfo
        .Storage = Storage.Copy
        .HardDiskList = HardDiskList.Copy
      End With
      Return objInfo
    End Function

    ''' <summary>
    ''' Storage is checked before the disk list; the first difference returns False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
      With objInfo
        If Not Storage.Equals(.Storage) Then Return False
        If Not HardDiskList.Equals(.HardDiskList) Then Return False
      End With
      Return True
    End Function
  End Class

  '''<summary>証明書情報</summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.AdminInfo")> _
  Public Class CTbsCertificateInf

    ''' <summary>
    ''' Seven text fields and two nested objects; the constructor gives every one a non-Nothing
    ''' starting value.
    ''' </summary>
    Private myVersion As String
    Private mySerialNumber As String
    Private mySignature As String
    Private myIssuer As String
    Private myValidity As AdminInfo.Certificate.CCertificateInfValidity
    Private mySubject As String
    Private mySubjectPublicKeyInfo As AdminInfo.Certificate.CSubjectPublicKeyInfo
    Private mySignatureAlgorithm As String
    Private mySignatureValue As String

    Public Property Version() As String
      Get
        Return myVersion
      End Get
      Set(ByVal Value As String)
        myVersion = Value
      End Set
    End Property

    Public Property SerialNumber() As String
      Get
        Return mySerialNumber
      End Get
      Set(ByVal Value As String)
        mySerialNumber = Value
      End Set
    End Property

    Public Property Signature() As String
      Get
        Return mySignature
      End Get
      Set(ByVal Value As String)
        mySignature = Value
      End Set
    End Property

    Public Property Issuer() As String
      Get
        Return myIssuer
      End Get
      Set(ByVal Value As String)
        myIssuer = Value
      End Set
    End Property

    Public Property Validity() As AdminInfo.Certificate.CCertificateInfValidity
      Get
        Return myValidity
      End Get
      Set(ByVal Value As AdminInfo.Certificate.CCertificateInfValidity)
        myValidity = Value
      End Set
    End Property

    Public Property Subject() As String
      Get
        Return mySubject
      End Get
      Set(ByVal Value As String)
        mySubject = Value
      End Set
    End Property

    Public Property SubjectPublicKeyInfo() As AdminInfo.Certificate.CSubjectPublicKeyInfo
      Get
        Return mySubjectPublicKeyInfo
      End Get
      Set(ByVal Value As AdminInfo.Certificate.CSubjectPublicKeyInfo)
        mySubjectPublicKeyInfo = Value
      End Set
    End Property

    Public Property SignatureAlgorithm() As String
      Get
        Return mySignatureAlgorithm
      End Get
      Set(ByVal Value As String)
        mySignatureAlgorithm = Value
      End Set
    End Property

    Public Property SignatureValue() As String
      Get
        Return mySignatureValue
      End Get
      Set(ByVal Value As String)
        mySignatureValue = Value
      End Set
    End Property

    ''' <summary>
    ''' The strings start as "" and the two nested objects as fresh instances, so Copy and Equals
    ''' can call into every member of a new object.
    ''' </summary>
    Public Sub New()
      myVersion = ""
      mySerialNumber = ""
      mySignature = ""
      myIssuer = ""
      myValidity = New AdminInfo.Certificate.CCertificateInfValidity()
      mySubject = ""
      mySubjectPublicKeyInfo = New AdminInfo.Certificate.CSubjectPublicKeyInfo()
      mySignatureAlgorithm = ""
      mySignatureValue = ""
    End Sub

    ''' <summary>
    ''' Strings are shared because they are immutable; Validity and SubjectPublicKeyInfo go through
    ''' their own Copy, so the nested objects are not shared.
    ''' </summary>
    Public Function Copy() As CTbsCertificateInf
      Dim objInfo As New CTbsCertificateInf
      With objInfo
        .Version = Version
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
    ''' Checks the nine members in declaration order and stops at the first difference; strings are
    ''' compared ordinally, and the nested objects with their own Equals.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
      With objInfo
        If Not Version.Equals(.Version) Then Return False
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
End Namespace ' DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminInfo
