Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' 「EAP-TTLS」クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CEapTtls
        ''' <summary>
        ''' ユーザーID
        ''' </summary>
        ''' <remarks></remarks>
        Private myUserID As String = ""
        ''' <summary>
        ''' UserID（プロパティ）（R/W）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserID() As String
            Get
                ' Stored and compared as given. Comparison is case-sensitive, so user IDs
                ' differing only in letter case are unequal.
                Return myUserID
            End Get
            Set(ByVal Value As String)
                myUserID = Value
            End Set
        End Property

        ''' <summary>
        ''' Pap認証方式
        ''' </summary> 
        ''' <remarks></remarks>
        Public Const PROTOCOL_PAP As String = "Pap"

        ''' <summary>
        ''' Mschap認証方式
        ''' </summary> 
        ''' <remarks></remarks>
        Public Const PROTOCOL_MSCHAP As String = "Mschap"

        ''' <summary>
        ''' mschapv2認証方式
        ''' </summary> 
        ''' <remarks></remarks>
        Public Const PROTOCOL_MSCHAPV2 As String = "Mschapv2"

        ''' <summary>
        ''' 認証方式
        ''' </summary> 
        ''' <remarks></remarks>
        Private myProtocol As String = ""
        ''' <summary>
        ''' Protocol（プロパティ）（R/W）
        ''' </summary>
        ''' <value>
        ''' PROTOCOL_PAP：認証方式「Pap」
        ''' PROTOCOL_MSCHAP：認証方式「Mschap」
        ''' PROTOCOL_MSCHAPV2：認証方式「Mschapv2」
        ''' </value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Protocol() As String
            Get
                Return myProtocol
            End Get
            Set(ByVal Value As String)
                ' The setter stores any text. Nothing here limits Protocol to the PROTOCOL_
                ' constants.
                myProtocol = Value
            End Set
        End Property

        ''' <summary>
        ''' 初期化（コンストラクタ）
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インスタンスをコピーする関数（デープコピー）
        ''' </summary>
        ''' <returns>コピー後のインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEapTtls
            ' Both fields are immutable strings, so assigning them makes a complete copy.
            Dim objCopyInstance As CEapTtls = New CEapTtls()
            With objCopyInstance
                .UserID = Me.UserID
                .Protocol = Me.Protocol
            End With
            Return objCopyInstance
        End Function

        ''' <summary>
        ''' インスタンスを比較する関数 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CEapTtls) As Boolean
            ' objInfo and both of this record's strings must be non-null. Comparison is ordinal,
            ' so "mschapv2" does not match PROTOCOL_MSCHAPV2.
            With objInfo
                If Not Me.UserID.Equals(.UserID) Then
                    Return False
                End If
                If Not Me.Protocol.Equals(.Protocol) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
