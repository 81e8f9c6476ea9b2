' Holds a vertical start-position setting as three strings, which XmlSerializer writes under the
' type name Vertical. Enable carries Boolean text that the XML-ignored IsEnable reads with CBool
' and writes with CStr. Equals compares that state as a Boolean, Direction as exact text, and
' Value as a number when both sides are numeric.
Namespace Address.Parameter

    <System.Xml.Serialization.XmlType("Vertical")> _
    Public Class CVertical

        '> 開始文字位置 <'
        Private myEnable As String   'ON/OFF
        Private myDirection As String    '方向 String
        Private myValue As String   '開始位置 String

        'Direction(APIで規定されている値)
        Public Const ComComVerticalDirectionTop As String = "Top"
        Public Const ComComVerticalDirectionBottom As String = "Bottom"

#Region "プロパティー"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        '------------------------------------------------------------------------------'
        '　機能：コンストラクタ                                                         '
        '------------------------------------------------------------------------------'
        Public Sub New()
            ' The Boolean False is stored as its text "False", the same form the IsEnable setter
            ' writes.
            myEnable = False
            myDirection = "" '開始位置直接指定
            myValue = "" '右上
        End Sub

#End Region

#Region "ユーティリティー"

        '**********************************************************************
        '機能　: コピー処理
        '引数　: なし
        '返り値: CVertical
        '**********************************************************************
        Public Function Copy() As CVertical

            Dim retVal As New CVertical
            With retVal
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
            End With

            Return retVal

        End Function

        '**********************************************************************
        '機能　: 等号演算子
        '詳細　: データの等価比較を行う。
        '引数　: cVertical
        '返り値: 等しい = True, 等しくない = False
        '**********************************************************************
        Public Overloads Function Equals(ByVal objInfo As CVertical) As Boolean
            ' objInfo must not be Nothing. Comparing IsEnable makes "True" and "1" equal, since
            ' CBool gives True for both.
            Dim cmpTo As CVertical = objInfo

            'オンオフ判定
            If Not IsEnable.Equals(cmpTo.IsEnable) Then
                Return False
            End If
            '方向判定
            If Not Direction.Equals(cmpTo.Direction) Then
                Return False
            End If
            '開始位置判定
            If IsNumeric(Value) And IsNumeric(cmpTo.Value) Then
                ' When both are numeric, each passes through Double and back to text, so "1.50"
                ' and "1.5" both become "1.5" and match, as do "01" and "1".
                If CDbl(Value).ToString.Equals(CDbl(cmpTo.Value).ToString) = False Then
                    Return False
                End If
            Else
                ' Otherwise exact, case-sensitive text decides, so two empty Values are equal; a
                ' Nothing Value on this side raises NullReferenceException here.
                If Not Value.Equals(cmpTo.Value) Then
                    Return False
                End If
            End If
            Return True
        End Function

#Region "ResetValue関連"

        '**********************************************************************
        '機能　: 初期化処理
        '詳細　: データを初期化する
        '引数　: なし
        '返り値: なし
        '**********************************************************************
        Public Sub SetDefault()
            ' Restores the constructor's values, so a reset object Equals a new CVertical.
            myEnable = False
            myDirection = "" '開始位置直接指定
            myValue = "" '右上
        End Sub

#End Region

#End Region

#Region "変換プロパティー"

#Region "ON/OFF"

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Numeric text reads as True when non-zero, so "0" is False; text that is neither
                ' Boolean nor numeric, such as "On", makes CBool throw InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", so numeric text such as "1" is replaced by its Boolean
                ' word.
                myEnable = CStr(value)
            End Set
        End Property

#End Region


#End Region

    End Class

End Namespace
