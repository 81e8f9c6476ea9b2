' Holds per-paper-size counter records and a typed list of them, with every value kept as a string
' and both types tagged with one XML type namespace for XmlSerializer. Each CBySizeCounterInfo
' carries an index, a size code, a paper type and a count. CBySizeCounterInfoList stores these in
' CollectionBase's inner list, deep-copies them element by element, and compares two lists in
' order through the item-level Equals. GetByType turns an EComSizeCode member into its name, finds
' the first item whose SizeCode has exactly that text, and parses that item's Count as a Long.
Option Strict On

Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' 用紙サイズ別情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo

        ''' <summary>インデックスを表す文字列</summary>
        Private myIndex As String

        ''' <summary>用紙サイズコードを表す文字列</summary>
        Private mySizeCode As String

        ''' <summary>用紙種類を表す文字列</summary>
        Private myPaperType As String

        ''' <summary>数を表す文字列</summary>
        Private myCount As String

        ''' <summary>
        ''' Twenty fixed size-code names. EComSizeCode has no members with these names, so GetByType
        ''' can never return an item whose SizeCode holds one of them; such items can only be found
        ''' by scanning the list directly.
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

        ''' <summary>インデックスを表す文字列</summary>
        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(ByVal Value As String)
                myIndex = CStr(Value)
            End Set
        End Property

        ''' <summary>用紙サイズコードを表す文字列</summary>
        Public Property SizeCode() As String
            Get
                Return (mySizeCode)
            End Get
            Set(ByVal Value As String)
                mySizeCode = CStr(Value)
            End Set
        End Property

        ''' <summary>用紙種類を表す文字列</summary>
        Public Property PaperType() As String
            Get
                Return (myPaperType)
            End Get
            Set(ByVal Value As String)
                myPaperType = CStr(Value)
            End Set
        End Property

        ''' <summary>数を表す文字列</summary>
        Public Property Count() As String
            Get
                Return (myCount)
            End Get
            Set(ByVal Value As String)
                myCount = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every field starts as an empty string, so Equals on a newly built object has
            ' non-Nothing strings to call Equals on, and two fresh objects compare equal.
            myIndex = ""
            mySizeCode = ""
            myPaperType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CBySizeCounterInfo
            ' Strings are immutable, so copying the four references gives an independent object:
            ' assigning a property on the copy never changes the original.
            Return (New CBySizeCounterInfo With {.Index = Index, .SizeCode = SizeCode, .PaperType = PaperType, .Count = Count})
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True (同一) , False (異なる)</returns>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, and the first mismatch returns
                ' False; Count is compared as text, so "7" and "07" differ even though they denote
                ' the same number.
                If Not (Index.Equals(.Index)) Then
                    Return (False)
                End If
                If Not (SizeCode.Equals(.SizeCode)) Then
                    Return (False)
                End If
                If Not (PaperType.Equals(.PaperType)) Then
                    Return (False)
                End If
                If Not (Count.Equals(.Count)) Then
                    Return (False)
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' 用紙サイズ別情報リスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' 用紙サイズコード
        ''' </summary>
        Public Enum EComSizeCode
            ''' <summary>
            ''' Members take the implicit values 0 to 19, but GetByType matches on the member name
            ''' from ToString, not on the number, so renaming a member changes which SizeCode text
            ''' it finds; In8_1_2x11 only matches "In8_1_2x11".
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

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' An index outside 0 to Count - 1 makes the inner list throw ArgumentOutOfRangeException;
        ''' the getter returns the stored object itself, not a copy.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return CType((List(index)), CBySizeCounterInfo)
            End Get
            Set(ByVal value As CBySizeCounterInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove use the list's default equality, and the item class does
        ''' not override Object.Equals, so they match by reference; a Copy of a stored item is not
        ''' found.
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
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CBySizeCounterInfoList

            ' Each element is copied through its own Copy, so the new list shares no item objects
            ' with this one and keeps the same order.
            Dim objCopied As New CBySizeCounterInfoList

            For i As Integer = 0 To Count - 1
                objCopied.Add(Me.Item(i).Copy)
            Next

            Return (objCopied)

        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True (同一) , False (異なる)</returns>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean

            ' Nothing is never equal, and a differing Count returns False before any element is
            ' read, which also keeps Item(i) on the other list in range.
            If objInfo Is Nothing Then Return (False)

            If objInfo.Count <> Me.Count Then Return (False)

            For i As Integer = 0 To Me.Count - 1
                ' Elements are compared position by position, so the same items in a different
                ' order give False.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return (False)
                End If
            Next

            Return (True)

        End Function

        ''' <summary>
        ''' 用紙サイズコードによる検索
        ''' </summary>
        ''' <param name="_Type">用紙サイズコード</param>
        ''' <returns>累計部数</returns>
        Public Function GetByType(ByVal _Type As CBySizeCounterInfoList.EComSizeCode) As Long

            ' ToString yields the member name, so EComSizeCode.A4 gives "A4", which is then
            ' matched against SizeCode exactly and case-sensitively.
            Dim s As String = _Type.ToString

            For i As Integer = 0 To Count - 1
                If Me.Item(i).SizeCode.Equals(s) Then
                    ' If several items share the size code, the first one wins. Count must be a
                    ' decimal integer string: "1234" gives 1234, while text such as the
                    ' constructor's empty default makes Convert.ToInt64 throw FormatException.
                    Return (Convert.ToInt64(Me.Item(i).Count))
                End If
            Next

            ' -1 means no item has this size code, which includes the case of an empty list.
            Return (-1)

        End Function

    End Class

End Namespace
