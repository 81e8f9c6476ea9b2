' Holds the FTP server settings for XML serialization: an enable string, a nested print-password
' object and two On/Off strings. Copy and Equals cover the same four members in order and pass the
' nested object to its own Copy and Equals. Two XmlIgnore Boolean properties view the stored text.
' IsEnable uses Visual Basic Boolean conversion of "True"/"False" text, while
' IsPortCommandSecurity compares against the On and Off constants instead.
Namespace AdminSetting.Network
''' <summary>
''' FTP設定オブジェクトクラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Network")> _
Public Class CFtpd

    ''' <summary>
    ''' Text values held by PortCommandSecurity and CommandProhibition; both start as Off.
    ''' </summary>
    Public Const Common_Off As String = "Off"
    Public Const Common_On As String = "On"

    Public Const Prohibition_Pasv_Epsv As String = "Pasv_Epsv"
    Public Const Prohibition_Port_Eprt As String = "Port_Eprt"

    ''' <summary>
    ''' FTPサーバが利用可能
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnable As String = "False"
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    ''' <summary>
    ''' FTPプリント時パスワード変更を有効にする
    ''' </summary>
    ''' <remarks></remarks>
    Private myFtpPrintPasswordChange As New Parameter.CFtpPrintPasswordChange
    Public Property FtpPrintPasswordChange() As Parameter.CFtpPrintPasswordChange
        Get
            Return Me.myFtpPrintPasswordChange
        End Get
        Set(ByVal value As Parameter.CFtpPrintPasswordChange)
            Me.myFtpPrintPasswordChange = value
        End Set
    End Property

    ''' <summary>
    ''' PORTコマンドのセキュリティ強化
    ''' </summary>
    ''' <remarks></remarks>
    Private myPortCommandSecurity As String = Common_Off
    Public Property PortCommandSecurity() As String
        Get
            Return Me.myPortCommandSecurity
        End Get
        Set(ByVal value As String)
            Me.myPortCommandSecurity = value
        End Set
    End Property
    ''' <summary>
    ''' 禁止コマンド
    ''' </summary>
    ''' <remarks></remarks>
    Private myCommandProhibition As String = Common_Off
    ''' <summary>
    ''' Has no Boolean view; it is copied and compared only as raw text.
    ''' </summary>
    Public Property CommandProhibition() As String
        Get
            Return Me.myCommandProhibition
        End Get
        Set(ByVal value As String)
            Me.myCommandProhibition = value
        End Set
    End Property

    ''' <summary>
    ''' Copyメソッド
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CFtpd
        ' The enable and command strings are shared as immutable values; the print-password object
        ' is replaced by its own Copy result.
        Dim newObj As New CFtpd
        With newObj
            .Enable = Me.Enable
            .FtpPrintPasswordChange = Me.FtpPrintPasswordChange.Copy()
            .PortCommandSecurity = Me.PortCommandSecurity
            .CommandProhibition = Me.CommandProhibition
        End With
        Return newObj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CFtpd) As Boolean
        ' Same ordinal, case-sensitive string comparison as the other setting classes, stopping at
        ' the first difference. A Nothing argument throws NullReferenceException when the With
        ' block reads from it.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then
                Return False
            ElseIf Not Me.FtpPrintPasswordChange.Equals(.FtpPrintPasswordChange) Then
                Return False
            ElseIf Not Me.PortCommandSecurity.Equals(.PortCommandSecurity) Then
                Return False
            ElseIf Not Me.CommandProhibition.Equals(.CommandProhibition) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' FTPサーバ有効無効判定（bool型）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Throws InvalidCastException if Enable holds text that is not "True", "False" or
            ' numeric, for example "".
            Return CType(myEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = CType(Value, String)
        End Set
    End Property

    ''' <summary>
    ''' PORTコマンドのセキュリティ強化(bool型)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsPortCommandSecurity() As Boolean
        Get
            ' The getter has a side effect: an empty or Nothing value is rewritten to "Off" before
            ' the test. Reading the property can therefore change what Equals and XML see; for
            ' example, "" becomes "Off" and no longer equals another object's "".
            If String.IsNullOrEmpty(Me.myPortCommandSecurity) Then
                Me.myPortCommandSecurity = Common_Off
            End If

            ' Exact, case-sensitive match, so "on" or "True" reads as False.
            If Me.myPortCommandSecurity.Equals(Common_On) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)
            ' Only the two constants are written, so after any assignment the stored text is
            ' either "On" or "Off".
            If Value Then
                myPortCommandSecurity = Common_On
            Else
                myPortCommandSecurity = Common_Off
            End If
        End Set
    End Property

End Class
End Namespace
