' Holds one key entry as four strings: index, type, length and the key text itself. CKeyList
' collects these entries and CWep holds the list. Nothing links the fields: Length is neither
' computed from nor checked against StringInfo, and Index is text, not a number. Copy and Equals
' treat the four as independent values.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' キークラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey

        ''' <summary>
        ''' Because of the empty-string defaults, a new key compares equal to another new key, and
        ''' Equals can run before any setter is called.
        ''' </summary>
        Private myIndex As String = ""                                  'インデックス番号
        Private myType As String = ""                                   '種類
        Private myLength As String = ""                                 '長さ
        ''' <summary>
        ''' Backs the StringInfo property, so the serialized element takes the property's name, not
        ''' the field's.
        ''' </summary>
        Private myString As String = ""                                 '文字列

        ''' <summary>
        ''' インデックス番号
        ''' </summary>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' 種類
        ''' </summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>
        ''' 長さ
        ''' </summary>
        Public Property Length() As String
            Get
                Return Me.myLength
            End Get
            Set(ByVal Value As String)
                Me.myLength = Value
            End Set
        End Property

        ''' <summary>
        ''' 文字列
        ''' </summary>
        Public Property StringInfo() As String
            Get
                Return Me.myString
            End Get
            Set(ByVal Value As String)
                Me.myString = Value
            End Set
        End Property

        ''' <summary>
        ''' Ctor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピーコンストラクタ
        ''' </summary>
        ''' <returns>コピー元と同じ内容のインスタンス</returns>
        Public Function Copy() As CKey
            'インスタンス生成
            Dim objCopy As New CKey()

            'プロパティコピー
            With objCopy
                .Index = Me.Index
                .Type = Me.Type
                .Length = Me.Length
                .StringInfo = Me.StringInfo
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト（自分自身を除く）</param>
        ''' <returns>True or False</returns>
        Public Function Equals(ByVal objInfo As CKey) As Boolean
            ' objInfo must not be Nothing. Comparison is ordinal and case-sensitive: index "1" and
            ' "01" are different, and a difference in the key text alone is enough to return
            ' False.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Length.Equals(.Length) Then Return False
                If Not Me.StringInfo.Equals(.StringInfo) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
