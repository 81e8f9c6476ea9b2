' Holds one named setting for the XML element named AutoConfig: an Index key, a name and an on/off
' flag, all as text. New starts with empty Index and Name and the flag "False". Copy moves the
' three strings to a new instance, and Equals compares Index, Name and the flag text in that
' order. IsEnable, left out of the XML, reads and writes the same flag as a Boolean.
Namespace AdminSetting.Network.Parameter

    '*******************************************************************************
    '自動設定
    '*******************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="AutoConfig")> _
    Public Class CAutoConfig
        '*********************************************************************
        '		メンバ変数宣言
        '*********************************************************************
        Private myIndex As String       'Index
        Private myName As String        '名称
        ''' <summary>
        ''' Holds "True" or "False" text whenever IsEnable has written it; the public Enable
        ''' property passes any other text straight through to the XML.
        ''' </summary>
        Private myEnable As String      '有効/無効
        '*********************************************************************
        'Property定義
        '*********************************************************************
        ''' <summary>
        ''' Index
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Index = myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' 設定名称
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Name = myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' 有効/無効
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        '*********************************************************************
        '	機能		: コンストラクタ
        '	機能説明: 値の初期化を行う
        '	備考		: 
        '*********************************************************************
        Public Sub New()
            'メンバ変数を初期化
            myIndex = ""
            myName = ""
            ' Kept as text because Enable is the serialized form; IsEnable reads this default as
            ' False.
            myEnable = "False"
        End Sub

        '*********************************************************************
        '	機能		: Copy
        '	機能説明: コピーを返す
        '	返り値	: オブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Copy() As CAutoConfig
            Copy = Nothing
            'ローカル変数の宣言
            Dim tmpData As CAutoConfig
            'コピーする
            tmpData = New CAutoConfig
            ' Strings are immutable, so plain assignment gives the copy independent values.
            With tmpData
                .Index = Index
                .Name = Name
                .Enable = Enable
            End With
            'オブジェクトを返す
            Copy = tmpData
        End Function

        '*********************************************************************
        '	機能		: Equals
        '	機能説明: オブジェクトの内容比較
        '	返り値	: True :同じ内容の場合
        '	　　　　: False:異なる内容の場合
        '	引数		: objInfo:比較対象のオブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Equals(ByVal objInfo As CAutoConfig) As Boolean
            ' False is kept on every early exit; only a full match of all three fields reaches the
            ' True at the end.
            Equals = False
            'ローカル変数の宣言
            Dim obj As CAutoConfig

            'Index設定が異なる場合
            obj = objInfo
            ' String.Equals is ordinal and case-sensitive: "False" and "false" differ here even
            ' though IsEnable reads both as False. objInfo and this instance's three fields must
            ' not be Nothing.
            If Me.Index.Equals(obj.Index) = False Then
                Exit Function
            End If
            '名称設定が異なる場合
            If Me.Name.Equals(obj.Name) = False Then
                Exit Function
            End If
            '有効/無効設定が異なる場合
            If Me.Enable.Equals(obj.Enable) = False Then
                Exit Function
            End If

            'オブジェクトの解放
            obj = Nothing
            Equals = True
        End Function

        ''' <summary>
        ''' 有効/無効
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Implicit conversion turns "True" or "False" in any case, or numeric text, into a
                ' Boolean, and other text raises InvalidCastException; setting stores "True" or
                ' "False".
                IsEnable = myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property

    End Class

End Namespace
