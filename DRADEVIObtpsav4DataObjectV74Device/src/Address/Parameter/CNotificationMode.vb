' Holds an email notification flag as text plus a nested email mode object. The flag is serialized
' as a string and exposed as a Boolean through IsNotification, which is not serialized. Equals
' compares the flag through that Boolean view and the email mode through its own Equals. Copy
' duplicates the nested object through its Copy, and SetDefault resets that object in place.
Option Strict On

Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CNotificationMode

        Private myNotification As String
        Private myEmailMode As CEmailMode

        ''' <summary>
        ''' [ Optional ] Email通知(true false)
        ''' 指定なしの場合はfalse として動作する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Notification() As String
            Get
                Return Me.myNotification
            End Get
            Set(ByVal Value As String)
                Me.myNotification = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] Emailモード設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EmailMode() As CEmailMode
            Get
                Return Me.myEmailMode
            End Get
            Set(ByVal Value As CEmailMode)
                Me.myEmailMode = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' CStr(False) gives "False", text that IsNotification can convert back. An empty
            ' string here would make the Boolean view, and so Equals, throw.
            Me.myNotification = CStr(False)
            Me.myEmailMode = New CEmailMode()
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNotificationMode
            Dim objInfo As New CNotificationMode()

            With objInfo
                .Notification = Me.Notification
                ' The nested email mode is copied rather than shared, so a change made through the
                ' copy does not reach the source.
                .EmailMode = Me.EmailMode.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CNotificationMode) As Boolean
            With objInfo
                ' The flags are compared as Booleans, so "true" and "True" count as equal here,
                ' unlike the ordinal string comparisons in the other classes. A flag that CBool
                ' cannot convert makes Equals throw before the email mode is checked.
                If Not Me.IsNotification.Equals(.IsNotification) Then Return False
                If Not Me.EmailMode.Equals(.EmailMode) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            Me.myNotification = CStr(False)
            ' The existing email mode object is reset rather than replaced, so any holder of that
            ' reference sees the reset.
            Me.myEmailMode.SetDefault()
        End Sub

#Region " XmlIgnoreとの組合せのProperty "

        ''' <summary>
        ''' [ Optional ] Email通知(true false)
        ''' 指定なしの場合はfalse として動作する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsNotification() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case. Other text, such as an empty
                ' string, makes the conversion throw.
                Return CBool(Me.myNotification)
            End Get

            Set(ByVal Value As Boolean)
                ' Always writes "True" or "False", which the getter and Equals can read back.
                Me.myNotification = CStr(Value)
            End Set
        End Property

#End Region

    End Class

End Namespace
