' Holds the track mode of a device as text, with four named constants for the known modes and a
' Boolean view that tells whether the mode is the one with user authentication. The stored text
' starts empty, which matches none of the constants. Only the text property is serialized, and
' Copy and Equals work on that text.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' トラックモード
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CTrackMode
        '----------------------------------------------------------------------
        ' Member
        '----------------------------------------------------------------------
        ''' <summary>トラック種別</summary>
        Private myTrackType As String = ""

        '----------------------------------------------------------------------
        ' Const
        '----------------------------------------------------------------------
        Public Const TrackType_None As String = "None"                                                  'トラックを使用しない
        Public Const TrackType_AccountPassword As String = "AccountPassword"                            'アカウント定数＋パスワード認証
        Public Const TrackType_Password As String = "Password"                                          'パスワード認証
        Public Const TrackType_OnWithUserAuthentication As String = "OnWithUserAuthentication"          'ユーザー認証あり


        '----------------------------------------------------------------------
        ' Property
        '----------------------------------------------------------------------
        Public Property TrackType() As String
            Get
                Return Me.myTrackType
            End Get
            Set(ByVal value As String)
                Me.myTrackType = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------
        ' Method
        '--------------------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CTrackMode
            Dim ret As New CTrackMode
            With ret
                .TrackType = Me.TrackType
            End With
            Return ret
        End Function
        ''' <summary>
        ''' オブジェクトのコンテンツが同一かどうか比較します。
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CTrackMode) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison. A Nothing argument raises
                ' NullReferenceException.
                If Not Me.TrackType.Equals(.TrackType) Then Return False  'トラック種別
            End With
            Return True
        End Function
        ''' <summary>
        ''' IsOnWithUserAuthentication(Propaty)
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsWithUserAuthentication() As Boolean
            Get
                ' Only an exact, case-sensitive match counts, so an empty or differently cased
                ' type reads as False.
                If Me.myTrackType = TrackType_OnWithUserAuthentication Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting False does not restore the earlier mode. A mode of "None" or "Password"
                ' becomes "AccountPassword" after IsWithUserAuthentication = False, even though
                ' the getter already returned False.
                If value Then
                    Me.myTrackType = TrackType_OnWithUserAuthentication
                Else
                    Me.myTrackType = TrackType_AccountPassword
                End If
            End Set
        End Property
    End Class
End Namespace
