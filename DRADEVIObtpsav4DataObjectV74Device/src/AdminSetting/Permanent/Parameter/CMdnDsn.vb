Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' MDN/DSN 設定クラス
    ''' </summary>

    Public Class CMdnDsn
        ''' <summary>
        ''' The first four fields hold "True" or "False" as text and back the Is* wrappers below.
        ''' ResponseTime is plain text.
        ''' </summary>
        Private myMdnRequest As String
        Private myDsnRequest As String
        Private myMdnResponse As String
        Private myResponseCheck As String
        Private myResponseTime As String

        ''' <summary>
        ''' MDNリクエスト
        ''' </summary>
        Public Property MdnRequest() As String
            Get
                Return Me.myMdnRequest
            End Get
            Set(ByVal Value As String)
                Me.myMdnRequest = Value
            End Set
        End Property
        ''' <summary>
        ''' DSNリクエスト
        ''' </summary>
        Public Property DsnRequest() As String
            Get
                Return Me.myDsnRequest
            End Get
            Set(ByVal Value As String)
                Me.myDsnRequest = Value
            End Set
        End Property
        ''' <summary>
        ''' MDNレスポンス
        ''' </summary>
        Public Property MdnResponse() As String
            Get
                Return Me.myMdnResponse
            End Get
            Set(ByVal Value As String)
                Me.myMdnResponse = Value
            End Set
        End Property
        ''' <summary>
        ''' レスポンスのチェック
        ''' </summary>
        Public Property ResponseCheck() As String
            Get
                Return Me.myResponseCheck
            End Get
            Set(ByVal Value As String)
                Me.myResponseCheck = Value
            End Set
        End Property
        ''' <summary>
        ''' レスポンスのタイムアウト
        ''' </summary>
        Public Property ResponseTime() As String
            Get
                Return Me.myResponseTime
            End Get
            Set(ByVal Value As String)
                Me.myResponseTime = Value
            End Set
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' CStr(True) yields "True", the exact text the Is* setters write, so defaults and
            ' wrapper writes compare equal.
            Me.myMdnRequest = CStr(True)
            Me.myDsnRequest = CStr(False)
            Me.myMdnResponse = CStr(True)
            Me.myResponseCheck = CStr(True)
            ' ResponseTime starts at "24". No unit or range check is applied in this class.
            Me.myResponseTime = "24"
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CMdnDsn
            Dim sendObj As New CMdnDsn
            With sendObj
                .MdnRequest = Me.MdnRequest
                .DsnRequest = Me.DsnRequest
                .MdnResponse = Me.MdnResponse
                .ResponseCheck = Me.ResponseCheck
                .ResponseTime = Me.ResponseTime
            End With
            Return sendObj
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMdnDsn) As Boolean
            With objInfo
                ' objInfo and all five strings must not be Nothing. Comparison is case-sensitive,
                ' so "true" differs from "True" here even though CBool treats them alike.
                If Not Me.MdnRequest.Equals(.MdnRequest) Then Return False
                If Not Me.DsnRequest.Equals(.DsnRequest) Then Return False
                If Not Me.MdnResponse.Equals(.MdnResponse) Then Return False
                If Not Me.ResponseCheck.Equals(.ResponseCheck) Then Return False
                If Not Me.ResponseTime.Equals(.ResponseTime) Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' MDNリクエスト DataObject格納用
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        <XmlIgnore()> Public Property IsMdnRequest() As Boolean
            Get
                ' XmlIgnore keeps the Is* wrappers out of the stored XML, so only the string
                ' fields are written. CBool throws InvalidCastException on empty text, or on text
                ' that is neither Boolean nor numeric.
                Return CBool(Me.myMdnRequest)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", matching the constructor defaults.
                Me.myMdnRequest = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' DSNリクエスト DataObject格納用
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        <XmlIgnore()> Public Property IsDsnRequest() As Boolean
            Get
                Return CBool(Me.myDsnRequest)
            End Get
            Set(ByVal Value As Boolean)
                Me.myDsnRequest = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' MDNレスポンス DataObject格納用
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        <XmlIgnore()> Public Property IsMdnResponse() As Boolean
            Get
                Return CBool(Me.myMdnResponse)
            End Get
            Set(ByVal Value As Boolean)
                Me.myMdnResponse = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' レスポンスのチェック DataObject格納用
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        <XmlIgnore()> Public Property IsResponseCheck() As Boolean
            Get
                Return CBool(Me.myResponseCheck)
            End Get
            Set(ByVal Value As Boolean)
                Me.myResponseCheck = CStr(Value)
            End Set
        End Property

    End Class

End Namespace
