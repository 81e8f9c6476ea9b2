' Holds zoom settings (a MagType string, an AutoInfo string and a nested CXYZoom) under the XML
' type name Zoom. AutoInfo carries Boolean text that the XML-ignored IsAutoInfo reads with CBool
' and writes with CStr. The constructor creates the nested CXYZoom, and Copy, Equals and
' SetDefault each pass through to its matching method.
Namespace Address.Parameter
    ''' <summary>
    ''' 変倍機能
    ''' </summary>
    <System.Xml.Serialization.XmlType("Zoom")> _
    Public Class CZoom

        Private myMagType As String  '変倍タイプ
        Private myAutoInfo As String  '自動
        Private myXYZoom As CXYZoom  'XY変倍

#Region "プロパティー"
        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal value As String)
                myMagType = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as the element Auto instead of AutoInfo.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
        End Property

        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal value As CXYZoom)
                myXYZoom = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        '変倍
        '-------------------------------------------------------------------------------
        '機能  : コンストラクタ
        '-------------------------------------------------------------------------------
        Public Sub New()
            myMagType = ""
            ' The Boolean False is stored as its text "False", the form the IsAutoInfo setter
            ' writes.
            myAutoInfo = False
            myXYZoom = New CXYZoom
        End Sub

#End Region

#Region "ユーティリティー"

        '-------------------------------------------------------------------------------
        '機能　: コピー処理
        '引数　: なし
        '返り値: CZoom
        '-------------------------------------------------------------------------------
        Public Function Copy() As CZoom

            Dim retVal As New CZoom
            With retVal
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                ' The result holds the object that CXYZoom.Copy returns, not this instance's
                ' reference.
                .XYZoom = Me.XYZoom.Copy
            End With

            Return retVal

        End Function

        '-------------------------------------------------------------------------------
        '機能　: 等号演算子
        '詳細　: データの等価比較を行う。
        '引数　: CZoom
        '返り値: 等しい = True, 等しくない = False
        '-------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
            ' objInfo must not be Nothing. AutoInfo is compared as raw text, so "False" and "0"
            ' differ although CBool reads both as False; XYZoom is compared through CXYZoom.Equals
            ' as exact text.
            Dim cmpTo As CZoom = objInfo

            '変倍タイプ判定
            If Not MagType.Equals(cmpTo.MagType) Then
                Return False
            End If
            '自動判定
            If Not AutoInfo.Equals(cmpTo.AutoInfo) Then
                Return False
            End If
            'XY変倍判定
            If Not XYZoom.Equals(cmpTo.XYZoom) Then
                Return False
            End If
            Return True
        End Function

#Region "ResetValue関連"

        '------------------------------------------------------------------------------'
        '　機能：初期化処理                                                             '
        '------------------------------------------------------------------------------'
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = False
            ' Resets the existing CXYZoom in place rather than replacing it, so another holder of
            ' the same reference also sees X and Y return to "1"; if XYZoom was set to Nothing
            ' this raises NullReferenceException.
            myXYZoom.SetDefault()
        End Sub

#End Region

#End Region

#Region "変換プロパティー"

#Region "ON/OFF"

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' Non-zero numeric text reads as True; text that is neither Boolean nor numeric
                ' makes CBool throw InvalidCastException.
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", replacing any numeric text.
                myAutoInfo = CStr(value)
            End Set
        End Property

#End Region

#End Region

    End Class

End Namespace
