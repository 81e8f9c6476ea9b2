' Three record classes share one shape: a Type name and a Count, both kept as strings with no
' parsing or validation. Each constructor empties both fields. Copy uses an object initializer to
' build an independent instance, and Equals compares Type and then Count as exact text. The
' XmlType attribute puts all three in the same XML namespace for XmlSerializer.
Option Strict On


Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' 印刷関連情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo

        ''' <summary>情報項目名を表す文字列</summary>
        Private myType As String

        ''' <summary>数を表す文字列</summary>
        Private myCount As String

        ''' <summary>情報項目名を表す文字列</summary>
        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal Value As String)
                myType = CStr(Value)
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
            ' Empty defaults mean that a freshly built record compares equal to another fresh one
            ' and never holds Nothing until a setter stores it.
            myType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CPrintCounterInfo
            ' The object initializer runs the parameterless constructor first and then the Type
            ' and Count setters, so the copy holds the same immutable strings and neither object
            ' can change the other.
            Return (New CPrintCounterInfo With {.Type = Type, .Count = Count})
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True (同一) , False (異なる)</returns>
        Public Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so a Count of "100" and one of
                ' "0100" are unequal even though they denote the same number.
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
    ''' 印刷＆コピー関連情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo

        ''' <summary>情報項目名を表す文字列</summary>
        Private myType As String

        ''' <summary>数を表す文字列</summary>
        Private myCount As String

        ''' <summary>情報項目名を表す文字列</summary>
        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal Value As String)
                myType = CStr(Value)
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
            ' Both strings start empty, matching the other record classes.
            myType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CTotalCounterInfo
            ' The copy is built the same way: the constructor runs, then the setters copy Type and
            ' Count.
            Return (New CTotalCounterInfo With {.Type = Type, .Count = Count})
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True (同一) , False (異なる)</returns>
        Public Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            With objInfo
                ' Type is tested before Count, and either mismatch returns False at once.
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
    ''' スキャン＆ファックス関連情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo

        ''' <summary>情報項目名を表す文字列</summary>
        Private myType As String

        ''' <summary>数を表す文字列</summary>
        Private myCount As String

        ''' <summary>情報項目名を表す文字列</summary>
        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal Value As String)
                myType = CStr(Value)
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
            ' An empty Type and Count is the starting state, and two such objects compare equal.
            myType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CScanFaxCounterInfo
            ' A new instance carrying this object's strings, independent of it because strings are
            ' immutable.
            Return (New CScanFaxCounterInfo With {.Type = Type, .Count = Count})
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True (同一) , False (異なる)</returns>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            With objInfo
                ' Exact text match on both fields is required for True; differences in case or
                ' leading zeros give False.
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
