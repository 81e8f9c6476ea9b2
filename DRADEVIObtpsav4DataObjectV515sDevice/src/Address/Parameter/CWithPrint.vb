' Holds one on/off print flag as the text "On" or "Off", serialized by XmlSerializer under the
' name WithPrint. The XML-ignored IsEnable reads the text as a Boolean and writes back one of the
' two constants, while Copy and Equals use the raw text. The constructor and SetDefault both set
' "Off".
Namespace Address.Parameter
    ''' <summary>
    ''' 一緒に印刷機能
    ''' </summary>
    <System.Xml.Serialization.XmlType("WithPrint")> _
    Public Class CWithPrint

        Private myEnable As String   'ON/OFF

        'ON/OFF
        Public Const ComOnOffEnabledOff As String = "Off"
        ''' <summary>
        ''' Enable can still hold other text when it is set directly or read from XML.
        ''' </summary>
        Public Const ComOnOffEnabledOn As String = "On"

#Region "プロパティー"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        '一緒に印刷
        '-------------------------------------------------------------------------------
        '機能  : コンストラクタ
        '-------------------------------------------------------------------------------
        Public Sub New()
            ' Starting at "Off" makes a new object read IsEnable as False and Equal one after
            ' SetDefault.
            myEnable = ComOnOffEnabledOff
        End Sub
#End Region

#Region "ユーティリティー"

        '-------------------------------------------------------------------------------
        '機能　: コピー処理
        '引数　: なし
        '返り値: CWithPrint
        '-------------------------------------------------------------------------------
        Public Function Copy() As CWithPrint

            ' The class has one string field, so the copy and the original change independently.
            Dim retVal As New CWithPrint
            With retVal
                .Enable = Me.Enable
            End With

            Return retVal

        End Function

        '-------------------------------------------------------------------------------
        '機能　: 等号演算子
        '詳細　: データの等価比較を行う。
        '引数　: cWithPrint
        '返り値: 等しい = True, 等しくない = False
        '-------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
            ' objInfo must not be Nothing. The raw text is compared case-sensitively, so "Off" and
            ' empty text are unequal though IsEnable is False for both.
            Dim cmpTo As CWithPrint = objInfo

            'オンオフ判定
            If Not Enable.Equals(cmpTo.Enable) Then
                Return False
            End If
            Return True
        End Function

#Region "ResetValue関連"

        '-------------------------------------------------------------------------------
        '機能　: 初期化処理
        '詳細　: データを初期化する
        '引数　: なし
        '返り値: なし
        '-------------------------------------------------------------------------------
        Public Sub SetDefault()
            'オンオフ
            myEnable = ComOnOffEnabledOff
        End Sub

#End Region

#End Region

#Region "変換プロパティー"

#Region "ON/OFF"

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "On" is True; "on", empty text or Nothing read as False.
                If myEnable = ComOnOffEnabledOn Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Normalizes the stored text to one of the two constants.
                If value = True Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property

#End Region

#End Region

    End Class

End Namespace
