' Holds a pair of zoom factors, X and Y, as text, serialized by XmlSerializer under the name
' XYZoom. Both start at "1" and return to "1" in SetDefault, and Copy and Equals work on the two
' strings as they are.
Namespace Address.Parameter

    <System.Xml.Serialization.XmlType("XYZoom")> _
    Public Class CXYZoom

#Region "プロパティー"
        ''' <summary>
        ''' The factors are stored as given; nothing here parses or range-checks them.
        ''' </summary>
        Private myX As String  'X
        Private myY As String  'Y
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal value As String)
                myX = value
            End Set
        End Property
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        '変倍
        '-------------------------------------------------------------------------------
        '機能  : コンストラクタ
        '-------------------------------------------------------------------------------
        Public Sub New()
            myX = "1"  'X
            myY = "1"  'Y
        End Sub

#End Region

#Region "ユーティリティー"

        '-------------------------------------------------------------------------------
        '機能　: コピー処理
        '引数　: なし
        '返り値: CXYZoom
        '-------------------------------------------------------------------------------
        Public Function Copy() As CXYZoom

            ' Both fields are strings, so the copy changes independently of the original.
            Dim retVal As New CXYZoom
            With retVal
                .X = Me.X
                .Y = Me.Y
            End With

            Return retVal

        End Function

        '-------------------------------------------------------------------------------
        '機能　: 等号演算子
        '詳細　: データの等価比較を行う。
        '引数　: CXYZoom
        '返り値: 等しい = True, 等しくない = False
        '-------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
            ' objInfo must not be Nothing. X and Y are compared as exact text, not as numbers, so
            ' "1" and "1.0" count as different, unlike the numeric check CVertical applies to
            ' Value.
            Dim cmpTo As CXYZoom = objInfo

            'X判定
            If Not X.Equals(cmpTo.X) Then
                Return False
            End If
            'Y判定
            If Not Y.Equals(cmpTo.Y) Then
                Return False
            End If
            Return True
        End Function

#Region "ResetValue関連"

        '------------------------------------------------------------------------------'
        '　機能：初期化処理                                                             '
        '------------------------------------------------------------------------------'
        Public Sub SetDefault()
            ' Restores the constructor's "1", so a reset object Equals a new CXYZoom.
            myX = "1"  'X←←変倍「１矛盾」対応
            myY = "1"  'Y←←変倍「１矛盾」対応
        End Sub

#End Region

#End Region

    End Class

End Namespace
