Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' XmlSerializer writes this type as "SendAuth", and stored XML depends on that name.
''' </summary>
<XmlType(TypeName:="SendAuth")> _
Public Class CSendAuth
#Region "Member Variable"

    ''' <summary>
    ''' These fields have no initializers. The constructor is what keeps them from starting as
    ''' Nothing.
    ''' </summary>
    Private myInputTwiceSend As String
    Private myInputTwiceRegistration As String
    Private mySendAuthPassword As CSendAuthPassword

    'On/Offを示すもの
    Private Const COMMON_ON As String = "On"
    Private Const COMMON_OFF As String = "Off"

#End Region

    Public Sub New()

        'ノードのデフォルト値。
        myInputTwiceSend = COMMON_OFF   'デフォルトOff。
        myInputTwiceRegistration = COMMON_OFF  'デフォルトOff。
        ' Copy and Equals call methods on SendAuthPassword, so it must stay non-null after
        ' construction.
        mySendAuthPassword = New CSendAuthPassword

    End Sub

    ''' <summary>パスワード再入力してから送信する</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property InputTwiceSend() As String
        Get
            Return myInputTwiceSend
        End Get
        Set(ByVal Value As String)
            myInputTwiceSend = Value
        End Set
    End Property

    ''' <summary>パスワード再入力してから登録する</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property InputTwiceRegistration() As String
        Get
            Return myInputTwiceRegistration
        End Get
        Set(ByVal Value As String)
            myInputTwiceRegistration = Value
        End Set
    End Property

    ''' <summary>パスワードタイプ別</summary>
    ''' <value>CSendAuthPassword型の設定値</value>
    ''' <returns>CSendAuthPassword型の設定値</returns>
    Public Property SendAuthPassword() As CSendAuthPassword
        Get
            Return mySendAuthPassword
        End Get
        Set(ByVal Value As CSendAuthPassword)
            mySendAuthPassword = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 自身のコピーを作成する
    ''' </summary>
    ''' 
    ''' <returns>コピーされたインスタンス</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CSendAuth
        Dim rtn As New CSendAuth

        With rtn
            .InputTwiceSend = InputTwiceSend
            .InputTwiceRegistration = InputTwiceRegistration
            ' The password settings are copied through their own Copy, not shared with the source.
            .SendAuthPassword = Me.SendAuthPassword.Copy

        End With

        Return rtn
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' プロパティの値を評価し、一致している場合trueが返る
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' 
    ''' <returns>"objInfo"と一致するか</returns>
    ''' -----------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CSendAuth) As Boolean
        With objInfo
            ' objInfo and both string properties of this instance must be non-null. Comparison is
            ' ordinal and case-sensitive.
            If Not InputTwiceSend.Equals(.InputTwiceSend) Then Return False
            If Not InputTwiceRegistration.Equals(.InputTwiceRegistration) Then Return False
            ' Delegates to SendAuthPassword.Equals.
            If Not SendAuthPassword.Equals(.SendAuthPassword) Then Return False

        End With

        Return True
    End Function

#Region "XmlIgnore Method"
    ''' <summary>パスワード再入力してから送信する(On/Off-True/False)</summary>
    <XmlIgnore()> _
    Public Property IsInputTwiceSend() As Boolean
        Get
            ' Excluded from XML. Nothing or empty reads False, and unlike the other classes no
            ' default is written back.
            If myInputTwiceSend Is Nothing OrElse myInputTwiceSend.Length = 0 Then
                Return False
            Else
                'On/Offは逆Boolean。
                If myInputTwiceSend.Equals(COMMON_ON) Then
                    Return False
                Else
                    Return True
                End If
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Writes exactly "On" or "Off".
                myInputTwiceSend = COMMON_ON
            Else
                myInputTwiceSend = COMMON_OFF
            End If
        End Set
    End Property


    ''' <summary>パスワード再入力してから登録する(On/Off-True/False)</summary>
    <XmlIgnore()> _
    Public Property IsInputTwiceRegistration() As Boolean
        Get
            ' Nothing or empty reads False, and no default is written back.
            If myInputTwiceRegistration Is Nothing OrElse myInputTwiceRegistration.Length = 0 Then
                Return False
            Else
                'On/Offは逆Boolean。
                If myInputTwiceRegistration.Equals(COMMON_ON) Then
                    Return False
                Else
                    Return True
                End If
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Writes exactly "On" or "Off".
                myInputTwiceRegistration = COMMON_ON
            Else
                myInputTwiceRegistration = COMMON_OFF
            End If
        End Set
    End Property
#End Region

End Class
End Namespace
