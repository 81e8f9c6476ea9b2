' Holds the server reconnect mode, one of the strings Interval or NonInterval, and the interval
' time as text, starting as NonInterval and 30. Two Boolean views read the mode
' case-insensitively, IsServerReconnect for Interval and IsServerLogin for NonInterval, and
' setting either writes a canonical string. Copy and Equals cover only the two strings.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' The XML type name omits the leading C, so serialized documents use ServerReconnectSetting.
    ''' </summary>
    <XmlType(TypeName := "ServerReconnectSetting")> _
    Public Class CServerReconnectSetting

        ' serialize に付けられた名前と異なるメンバ名は serialize 対象外
#Region "const"
        ''' <summary>
        ''' The two canonical mode strings written by the Boolean setters; the getters match them
        ''' ignoring case.
        ''' </summary>
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"
#End Region

#Region "メンバー"
        Private myServerReconnect As String
        ''' <summary>
        ''' Interval time is kept as text with no parsing or range check, and Equals compares it as
        ''' text.
        ''' </summary>
        Private myIntervalTime As String
#End Region

#Region "プロパティ"

        '------------------------------------------------------
        ' Serverの再接続方法
        '------------------------------------------------------
        Public Property ServerReconnect() As String
                Get
                    Return myServerReconnect
                End Get
                Set(ByVal Value As String)
                    myServerReconnect = Value
                End Set
            End Property

        '------------------------------------------------------
        ' Server再接続時の間隔時間
        '------------------------------------------------------
        Public Property IntervalTime() As String
                Get
                    Return myIntervalTime
                End Get
                Set(ByVal Value As String)
                    myIntervalTime = Value
                End Set
            End Property
#End Region

#Region "メソッド"
#Region "コンストラクタ"
        '------------------------------------------------------
        ' コンストラクタ
        '------------------------------------------------------
        Public Sub New()
                ' XmlSerializer runs this before reading a document, so a missing mode stays
                ' NonInterval and a missing interval stays 30.
                myServerReconnect = ServerReconnect_NonInterval
                myIntervalTime = "30"
            End Sub
#End Region

#Region "オブジェクト複製"
        '------------------------------------------------------
        ' オブジェクト複製
        '------------------------------------------------------
        Public Function Copy() As CServerReconnectSetting
                Copy = New CServerReconnectSetting
                With Copy
                    .ServerReconnect = Me.ServerReconnect
                    .IntervalTime = Me.IntervalTime
                End With
            End Function
#End Region

#Region "オブジェクト比較"
        '------------------------------------------------------
        ' オブジェクト比較
        '------------------------------------------------------
        Public Function Equals(ByVal objInfo As CServerReconnectSetting) As Boolean
                ' Case-sensitive: interval against Interval makes Equals False although both read
                ' IsServerReconnect True. objInfo and both strings here must be non-Nothing.
                With objInfo
                    If Not Me.ServerReconnect.Equals(
                        .ServerReconnect) Then
                        Return False
                    End If

                    If Not Me.IntervalTime.Equals(
                        .IntervalTime) Then
                        Return False
                    End If
                End With

                Return True
            End Function
#End Region
#End Region

#Region "補助プロパティ"
        '------------------------------------------------------
        ' 再接続(再接続)
        '------------------------------------------------------
        <XmlIgnore()> Public Property IsServerReconnect() As Boolean
                Get
                    ' Unlike the On/Off helpers in the other classes, this getter never rewrites
                    ' the field: Nothing or empty text just gives False. The upper-cased
                    ' comparison lets interval or INTERVAL count too.
                    If Not myServerReconnect Is Nothing AndAlso _
                        myServerReconnect.Length > 0 AndAlso _
                        myServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper) _
                    Then
                        Return True
                    End If
                    Return False
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        ' Setting False here writes NonInterval, which makes IsServerLogin True.
                        myServerReconnect = ServerReconnect_Interval
                    Else
                        myServerReconnect = ServerReconnect_NonInterval
                    End If
                End Set
            End Property

        '------------------------------------------------------
        ' 再接続(自動ログイン)
        '------------------------------------------------------
        <XmlIgnore()> Public Property IsServerLogin() As Boolean
                Get
                    ' Not the exact negation of IsServerReconnect: Nothing, empty or unknown text
                    ' makes both getters False.
                    If Not myServerReconnect Is Nothing AndAlso _
                        myServerReconnect.Length > 0 AndAlso _
                        myServerReconnect.ToUpper.Equals(ServerReconnect_NonInterval.ToUpper) _
                    Then
                        Return True
                    End If
                    Return False
                End Get
                Set(ByVal Value As Boolean)
                    ' Setting False writes Interval, so IsServerLogin = False and
                    ' IsServerReconnect = True are the same assignment.
                    If Value Then
                        myServerReconnect = ServerReconnect_NonInterval
                    Else
                        myServerReconnect = ServerReconnect_Interval
                    End If
                End Set
            End Property
#End Region
    End Class
End Namespace
