' Holds one key entry as four strings for XML serialization: index, type, length and the key text.
' CKeyList keeps these entries in order, and CWep holds that list. Copy assigns the four strings
' to a new instance, and Equals compares them in order with ordinal string equality, returning
' False at the first difference. Length is stored as given and is neither derived from nor checked
' against the key text.
Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey

#Region "メンバー変数"
        'Index
        Private myIndex As String = ""

        'Type
        Private myType As String = ""

        'KeyLength
        Private myLength As String = ""

        '文字列
        Private myString As String = ""
#End Region

#Region "公開プロパティ"
        ''' <summary>
        ''' Index
        ''' </summary>
        ''' <value>Index</value>
        ''' <returns>Index</returns>
        Public Property Index() As String
            Get
                ' Index is text, so "1" and "01" are different indexes to Equals.
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Type
        ''' </summary>
        ''' <value>Type</value>
        ''' <returns>Type</returns>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' Length
        ''' </summary>
        ''' <value>Length</value>
        ''' <returns>Length</returns>
        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal Value As String)
                ' Nothing keeps Length consistent with StringInfo; setting one does not update the
                ' other.
                myLength = Value
            End Set
        End Property

        ''' <summary>
        ''' 文字列
        ''' </summary>
        ''' <value>文字列</value>
        ''' <returns>文字列</returns>
        Public Property StringInfo() As String
            Get
                ' StringInfo exposes the private field myString; XmlSerializer takes the element
                ' name from the public property, not from the field.
                Return myString
            End Get
            Set(ByVal Value As String)
                myString = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'デフォルト値を設定(なし)
        End Sub
#End Region

#Region "公開メソッド"
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複製インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CKey
            'あたらしいインスタンスの生成
            Dim objNew As New CKey

            'メンバー変数をコピー
            With objNew
                'Index
                .Index = Me.Index
                'Type
                .Type = Me.Type
                'Length
                .Length = Me.Length
                '文字列
                .StringInfo = Me.StringInfo
            End With

            'インスタンスを返す
            Return objNew
        End Function

        ''' <summary>
        ''' 等価性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等価性</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CKey) As Boolean
            '等価性チェックの操作

            With objInfo
                '各メンバーを比較
                'Index
                If Not Me.Index.Equals(.Index) Then
                    ' An argument of Nothing throws at this first member access.
                    Return False
                End If
                'Type
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                'Length
                If Not Me.Length.Equals(.Length) Then
                    ' Length is compared as text, not as a number.
                    Return False
                End If
                '文字列
                If Not Me.StringInfo.Equals(.StringInfo) Then
                    Return False
                End If
            End With

            ' Reached when index, type, length and key text all matched.
            Return True

        End Function
#End Region

    End Class
End Namespace
