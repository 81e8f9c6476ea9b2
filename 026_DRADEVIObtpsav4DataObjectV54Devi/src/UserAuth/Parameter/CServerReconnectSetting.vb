' Stores a reconnect mode and an interval as text, serialized under the type name
' ServerReconnectSetting, with two Boolean views over the mode. IsServerReconnect reads True for
' "Interval" and IsServerLogin reads True for "NonInterval", both ignoring case, and setting
' either one rewrites the same field with an exact constant. While the mode holds one of those two
' words the views are opposites; any other text, an empty string or Nothing makes both False. Copy
' duplicates both strings, and Equals compares them as exact text.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' サーバー再接続設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ServerReconnectSetting")> _
    Public Class CServerReconnectSetting

        ''' <summary>
        ''' Mode text and interval text; the interval is never parsed or checked here, so any string
        ''' is kept as given.
        ''' </summary>
        Private myServerReconnect As String
        Private myIntervalTime As String

        ' ServerReconnect
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"

        ''' <summary>
        '''  Get/Setプロパティ：ServerReconnect <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>ServerReconnect</returns>
        ''' <remarks>
        '''     NonInterval = "NonInterval"<br/>
        '''     Interval = "Interval"<br/>
        ''' </remarks>
        Public Property ServerReconnect() As String
            Get
                Return myServerReconnect
            End Get
            Set(ByVal value As String)
                myServerReconnect = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：IntervalTime <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>IntervalTime</returns>
        ''' <remarks></remarks>
        Public Property IntervalTime() As String
            Get
                Return myIntervalTime
            End Get
            Set(ByVal value As String)
                myIntervalTime = value
            End Set
        End Property

        ''' <summary>
        ''' サーバー再接続設定情報クラスの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starts in NonInterval mode, so IsServerLogin reads True and IsServerReconnect False,
            ' with an interval of "30".
            myServerReconnect = ServerReconnect_NonInterval
            myIntervalTime = "30"
        End Sub

        ''' <summary>
        ''' サーバー再接続設定情報クラスの内容を複製する
        ''' </summary>
        ''' <returns>サーバー再接続設定情報クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CServerReconnectSetting

            ' Both fields are immutable strings, so the copy shares nothing that can change.
            Dim objReconnectSetting As New CServerReconnectSetting

            With objReconnectSetting
                .ServerReconnect = Me.ServerReconnect
                .IntervalTime = Me.IntervalTime
            End With

            Return objReconnectSetting

        End Function

        ''' <summary>
        ''' サーバー再接続設定情報クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較サーバー再接続設定情報クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CServerReconnectSetting) As Boolean

            ' Ordinal, case-sensitive comparison of the raw text, unlike the Boolean views:
            ' "interval" and "Interval" both make IsServerReconnect True but compare unequal here.
            ' A Nothing argument, or a Nothing field on this object, raises
            ' NullReferenceException.
            With objInfo

                If Not Me.ServerReconnect.Equals(.ServerReconnect) Then
                    Return False
                End If

                If Not Me.IntervalTime.Equals(.IntervalTime) Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        '''  Get/Setプロパティ：再接続をインターバルで行うか <br/>
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Property IsServerReconnect() As Boolean
            Get
                ' The Nothing and length guard runs first because ToUpper on Nothing would throw;
                ' empty or missing text reads False, and the match ignores case, so "INTERVAL"
                ' reads True.
                If myServerReconnect IsNot Nothing AndAlso myServerReconnect.Length > 0 Then
                    If myServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper) Then
                        Return True
                    End If
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes the exact constant. This property carries no XmlIgnore, so XmlSerializer
                ' writes it as its own element and calls this setter again while reading,
                ' rewriting the mode field from that element.
                If value Then
                    myServerReconnect = ServerReconnect_Interval
                Else
                    myServerReconnect = ServerReconnect_NonInterval
                End If
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：ログイン時に再接続するか <br/>
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Property IsServerLogin() As Boolean
            Get
                ' Same guard and case-insensitive test as IsServerReconnect but against
                ' NonInterval; for other text such as "Daily" both properties read False.
                If myServerReconnect IsNot Nothing AndAlso myServerReconnect.Length > 0 Then
                    If myServerReconnect.ToUpper.Equals(ServerReconnect_NonInterval.ToUpper) Then
                        Return True
                    End If
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Setting False selects Interval, the inverse of the IsServerReconnect setter;
                ' like that one, this setter also runs during XML reading because the property is
                ' not marked XmlIgnore.
                If value Then
                    myServerReconnect = ServerReconnect_NonInterval
                Else
                    myServerReconnect = ServerReconnect_Interval
                End If
            End Set
        End Property

    End Class

End Namespace
