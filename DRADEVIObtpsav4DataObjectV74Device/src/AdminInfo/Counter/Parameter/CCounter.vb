' Defines three string-pair records, each holding a Type name and a Count, plus a typed collection
' for CModeCounterInfo. All of them are tagged with one XML type namespace for XmlSerializer. The
' records follow one pattern: the constructor empties both fields, Copy builds a new instance
' field by field, and Equals compares Type and then Count as exact text. CModeCounterInfoList
' wraps CollectionBase's inner list with typed accessors, deep-copies by calling each element's
' Copy, and compares two lists in order through the element Equals. No code here parses Count into
' a number.
Option Strict On

Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' 部数情報。(非推奨)
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo

#Region " Private Member "

        ''' <summary>部数情報項目名を表す文字列</summary>
        Private myType As String
        ''' <summary>部数を表す文字列</summary>
        Private myCount As String

#End Region

#Region " Property "

        ''' <summary>部数情報項目名を表す文字列</summary>
        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal Value As String)
                myType = CStr(Value)
            End Set
        End Property

        ''' <summary>部数を表す文字列</summary>
        Public Property Count() As String
            Get
                Return (myCount)
            End Get
            Set(ByVal Value As String)
                myCount = CStr(Value)
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both fields start empty, so Equals on a new object calls String.Equals on real
            ' strings, and two new objects compare equal.
            myType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CCopyCounterInfo
            ' The fresh instance gets this object's Type and Count; because strings are immutable,
            ' later property changes on either object don't reach the other.
            Dim objCopied As CCopyCounterInfo = New CCopyCounterInfo()
            With objCopied
                .Type = Type
                .Count = Count
            End With
            ' Assigning to the function name sets the value that Copy returns when it ends.
            Copy = objCopied
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True (同一) , False (異なる)</returns>
        Public Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            With objInfo
                ' Type is checked first, and the first mismatch returns False; String.Equals is
                ' ordinal and case-sensitive, so "Copy" and "copy" differ, and so do a Count of
                ' "3" and "03".
                If Not (Type.Equals(.Type)) Then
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
    ''' ジョブモード情報。
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo

#Region " Private Member "

        ''' <summary>ジョブモード情報項目名を表す文字列</summary>
        Private myType As String
        ''' <summary>ジョブモード情報数を表す文字列</summary>
        Private myCount As String

#End Region

#Region " Property "

        ''' <summary>ジョブモード情報項目名を表す文字列</summary>
        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal Value As String)
                myType = CStr(Value)
            End Set
        End Property

        ''' <summary>ジョブモード情報数を表す文字列</summary>
        Public Property Count() As String
            Get
                Return (myCount)
            End Get
            Set(ByVal Value As String)
                myCount = CStr(Value)
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Same empty start as the other records, so two new job-mode records compare equal.
            myType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CModeCounterInfo
            ' Same field-by-field copy: a new instance holding this object's Type and Count
            ' strings.
            Dim objCopied As CModeCounterInfo = New CModeCounterInfo()
            With objCopied
                .Type = Type
                .Count = Count
            End With
            Copy = objCopied
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True (同一) , False (異なる)</returns>
        Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            With objInfo
                ' Both fields must match as exact text for True; numeric equality of Count is not
                ' enough.
                If Not (Type.Equals(.Type)) Then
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
    ''' ジョブモード情報リスト。
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList : Inherits CollectionBase
        ''' <summary>
        ''' Starts empty; items enter only through Add, Insert or the Item setter.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Index must be 0 to Count - 1, or the inner list throws ArgumentOutOfRangeException; the
        ''' getter returns the stored object, not a copy.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return CType((List(index)), CModeCounterInfo)
            End Get
            Set(ByVal value As CModeCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new item, which equals the Count before the call.
        ''' </summary>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' CModeCounterInfo does not override Object.Equals, so IndexOf, Contains and Remove match
        ''' by reference, and a content-equal copy is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Insert accepts any index from 0 to Count, where Count appends at the end; items at or
        ''' after the index shift up by one.
        ''' </summary>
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
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CModeCounterInfoList
            ' For an empty list the loop runs zero times and an empty copy is returned; otherwise
            ' each element is copied through its own Copy, in order.
            Dim objCopied As CModeCounterInfoList = New CModeCounterInfoList()
            Dim intCounter As Integer

            For intCounter = 0 To Count - 1
                objCopied.Add(Me.Item(intCounter).Copy)
            Next
            Copy = objCopied
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True (同一) , False (異なる)</returns>
        Public Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean

            ' Nothing is never equal, and differing sizes return False before any element is
            ' indexed on the other list.
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' The comparison goes position by position, so equal items in a different order
                ' give False.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class

    ''' <summary>
    ''' 用紙枚数情報。
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPaperSheetCounterInfo

#Region " Private Member "

        ''' <summary>用紙枚数情報項目名を表す文字列</summary>
        Private myType As String
        ''' <summary>用紙枚数情報数を表す文字列</summary>
        Private myCount As String

#End Region

#Region " Property "

        ''' <summary>用紙枚数情報項目名を表す文字列</summary>
        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal Value As String)
                myType = CStr(Value)
            End Set
        End Property

        ''' <summary>用紙枚数情報数を表す文字列</summary>
        Public Property Count() As String
            Get
                Return (myCount)
            End Get
            Set(ByVal Value As String)
                myCount = CStr(Value)
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Same empty-string start as the other records, so a new instance equals another new
            ' one.
            myType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CPaperSheetCounterInfo
            ' The copy holds the same immutable strings, so changing a property on the copy leaves
            ' the original as it was.
            Dim objCopied As CPaperSheetCounterInfo = New CPaperSheetCounterInfo()
            With objCopied
                .Type = Type
                .Count = Count
            End With
            Copy = objCopied
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True (同一) , False (異なる)</returns>
        Public Function Equals(ByVal objInfo As CPaperSheetCounterInfo) As Boolean
            With objInfo
                ' Type and then Count are compared as exact, case-sensitive text, and the first
                ' difference returns False.
                If Not (Type.Equals(.Type)) Then
                    Return (False)
                End If
                If Not (Count.Equals(.Count)) Then
                    Return (False)
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
