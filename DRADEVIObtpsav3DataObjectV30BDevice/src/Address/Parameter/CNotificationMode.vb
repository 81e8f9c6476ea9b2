' Holds a notification flag kept as the string form of a Boolean, plus a nested CEmailMode.
' Notification is the string written to XML. IsNotification is excluded from XML and reads and
' writes the same field through CBool and CStr. Copy duplicates both parts, and Equals compares
' the Boolean view and then the nested object. SetDefault resets the flag to the string of False
' and resets the CEmailMode in place.
Option Strict On
Option Explicit On

Namespace Address.Parameter
    ''' <summary>
    ''' 通知設定情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CNotificationMode

        ''' <summary>保存済プッシュ通知（通知する）</summary>
        Private myNotification As String = CStr(False)

        ''' <summary>Email設定</summary>
        Private myEmailMode As New CEmailMode()

        ''' <summary>保存済プッシュ通知（URL通知する）</summary>
        Public Property Notification() As String
            Get
                Return myNotification
            End Get
            Set(ByVal strValue As String)
                myNotification = strValue
            End Set
        End Property

        ''' <summary>Email設定</summary>
        Public Property EmailMode() As CEmailMode
            Get
                Return myEmailMode
            End Get
            Set(ByVal objValue As CEmailMode)
                myEmailMode = objValue
            End Set
        End Property


        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNotificationMode
            Dim notificationMode As New CNotificationMode()
            With notificationMode
                .Notification = Notification
                ' Calls EmailMode.Copy() instead of assigning the reference, so the new instance
                ' is not handed this instance's CEmailMode object.
                .EmailMode = EmailMode.Copy()
            End With
            Return notificationMode
        End Function


        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CNotificationMode) As Boolean
            With objInfo
                If Not Me.IsNotification.Equals(.IsNotification) Then Return False
                If Not Me.EmailMode.Equals(.EmailMode) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト状態へ変更する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myNotification = CStr(False)
            ' Resets the current CEmailMode in place rather than replacing it, so a caller that
            ' obtained it through EmailMode sees the reset.
            myEmailMode.SetDefault()
        End Sub

        '''<summary>通知する</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNotification() As Boolean
            Get
                ' CBool reads "True" or "False" in any letter case, so Equals, which compares
                ' through this view, treats "True" and "true" as the same; text CBool cannot
                ' convert throws InvalidCastException.
                Return CBool(myNotification)
            End Get
            Set(ByVal flagValue As Boolean)
                myNotification = CStr(flagValue)
            End Set
        End Property

    End Class
End Namespace
