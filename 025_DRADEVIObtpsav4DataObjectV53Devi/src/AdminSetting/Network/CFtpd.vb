' Holds the FTP server settings: an enable flag, a nested CFtpPrintPasswordChange, a PORT command
' security switch and a command prohibition value. Two Boolean views sit on the strings. IsEnable
' converts the flag directly, while IsPortCommandSecurity maps through Common_On and Common_Off
' and fills in "Off" when the value is missing. Both views are XmlIgnore, so only the strings
' reach XML. Copy and Equals cover the four stored values.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

#Region "CFtpd (Ftpd)"
    ''' <summary>
    ''' ネットワーク-Protocol(Server)-FTPサーバー設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="Ftpd")> _
    Public Class CFtpd

        Public Sub New()
            '初期表示時の画面のデフォルト仕様
            Me.myEnable = "False"           'Enable/Disable
            Me.myFtpPrintPasswordChange = New CFtpPrintPasswordChange
            ' Both switches start at Common_Off, so CommandProhibition defaults to "Off", which is
            ' not one of the two Prohibition constants.
            Me.myPortCommandSecurity = Common_Off
            Me.myCommandProhibition = Common_Off
        End Sub

        ''' <summary>
        ''' Common_Off and Common_On are shared by PortCommandSecurity and CommandProhibition. The
        ''' Prohibition constants name the other two values for CommandProhibition, and no setter
        ''' checks against any of them.
        ''' </summary>
        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"
        Public Const Prohibition_Pasv_Epsv As String = "Pasv_Epsv"
        Public Const Prohibition_Port_Eprt As String = "Port_Eprt"

        Private myEnable As String  'FTPサーバー利用可否(Enable/Disable)
        Private myFtpPrintPasswordChange As CFtpPrintPasswordChange  '上書禁止されたファイルへの印刷時，印刷パスワード設定
        Private myPortCommandSecurity As String 'PORTコマンドセキュリティ設定(On/Off)
        Private myCommandProhibition As String 'コマンド禁止設定(Pasv_Epsv/Port_Eprt)

        ''' <summary>
        ''' FTPサーバー利用可否(Enable/Disable)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' 上書禁止されたファイルへの印刷時，印刷パスワード設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FtpPrintPasswordChange() As CFtpPrintPasswordChange
            Get
                Return Me.myFtpPrintPasswordChange
            End Get
            Set(ByVal value As CFtpPrintPasswordChange)
                Me.myFtpPrintPasswordChange = value
            End Set
        End Property

        ''' <summary>
        ''' PORTコマンドセキュリティ設定(On/Off)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PortCommandSecurity() As String
            Get
                Return Me.myPortCommandSecurity
            End Get
            Set(ByVal value As String)
                Me.myPortCommandSecurity = value
            End Set
        End Property

        ''' <summary>
        ''' コマンド禁止設定(Pasv_Epsv/Port_Eprt)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CommandProhibition() As String
            Get
                Return Me.myCommandProhibition
            End Get
            Set(ByVal value As String)
                Me.myCommandProhibition = value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFtpd
            Dim cloneInfo As New CFtpd
            With cloneInfo
                .Enable = Me.Enable
                ' The nested password-change setting is copied through its own Copy, so the clone
                ' does not share it.
                .FtpPrintPasswordChange = Me.FtpPrintPasswordChange.Copy()
                .PortCommandSecurity = Me.PortCommandSecurity
                .CommandProhibition = Me.CommandProhibition
            End With
            Return cloneInfo
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFtpd) As Boolean
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return (False)
                ' Follows CFtpPrintPasswordChange.Equals. The string fields around it are compared
                ' ordinally and case-sensitively, and a mismatch anywhere returns False.
                If Not (Me.FtpPrintPasswordChange.Equals(.FtpPrintPasswordChange)) Then Return (False)
                If Not (Me.PortCommandSecurity.Equals(.PortCommandSecurity)) Then Return (False)
                If Not (Me.CommandProhibition.Equals(.CommandProhibition)) Then Return (False)
            End With
            Return True
        End Function

#Region "Extension"

        ''' <summary>
        ''' FtpServer(True/False)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Implicit conversion: Enable must hold "True" or "False" in any letter case. An
                ' empty string throws InvalidCastException.
                Return Me.myEnable
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False" through the Boolean-to-String conversion.
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' PortCommandSecurity(True/False)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPortCommandSecurity() As Boolean
            Get
                ' Reading fills a null or empty value with "Off" as a side effect, so the stored
                ' string and the result of Equals can change after a read.
                If String.IsNullOrEmpty(Me.myPortCommandSecurity) = True Then
                    Me.myPortCommandSecurity = Common_Off
                End If

                ' Exact match only: "On" gives True, while "on" or "True" give False.
                If Me.myPortCommandSecurity.Equals(Common_On) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only Common_On or Common_Off.
                If value = True Then
                    Me.myPortCommandSecurity = Common_On
                Else
                    Me.myPortCommandSecurity = Common_Off
                End If
            End Set
        End Property

#End Region

    End Class

#End Region
End Namespace
