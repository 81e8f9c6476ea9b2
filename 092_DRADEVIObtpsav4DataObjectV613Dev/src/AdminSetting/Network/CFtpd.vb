' Holds FTP server settings for XML serialization under the name Ftpd. Enable is stored as
' "True"/"False" text, password-change settings are a nested CFtpPrintPasswordChange, and
' port-command security and command prohibition are strings. IsEnable and IsPortCommandSecurity
' are Boolean views over the same fields that XmlSerializer skips. Copy and Equals cover the four
' serialized properties in the same order, cloning the nested object through its own Copy.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Ftpd
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Ftpd")> _
    Public Class CFtpd

#Region "Const"
        ''' <summary>
        ''' MIB値定数
        ''' </summary>
        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"
        ''' <summary>
        ''' CommandProhibition has no Boolean view. These two texts and Common_Off are the names
        ''' given here for its values, and its setter stores any string.
        ''' </summary>
        Public Const Prohibition_Pasv_Epsv As String = "Pasv_Epsv"
        Public Const Prohibition_Port_Eprt As String = "Port_Eprt"

#End Region

#Region "Property"
        ''' <summary>
        ''' Ftpd 有効無効設定
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        ''' <remarks>Enable/Disable</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' CBool in IsEnable accepts only text such as "True", "False" or a number, and this
        ''' default keeps a new instance readable.
        ''' </summary>
        Dim myEnable As String = "False"

        ''' <summary>
        ''' FTPプリントパスワード変更設定
        ''' </summary>
        ''' <value>CFtpPrintPasswordChange</value>
        ''' <returns>FTPプリントパスワード変更設定</returns>
        Public Property FtpPrintPasswordChange() As CFtpPrintPasswordChange
            Get
                Return myFtpPrintPasswordChange
            End Get
            Set(ByVal value As CFtpPrintPasswordChange)
                myFtpPrintPasswordChange = value
            End Set
        End Property
        ''' <summary>
        ''' Built eagerly so Copy and Equals can call into it on a new instance. Assigning Nothing
        ''' makes both throw NullReferenceException.
        ''' </summary>
        Dim myFtpPrintPasswordChange As New CFtpPrintPasswordChange

        ''' <summary>
        ''' FTPコマンドに対するポートコマンドのセキュリティ設定
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>FTPコマンドに対するポートコマンドのセキュリティ設定</returns>
        Public Property PortCommandSecurity() As String
            Get
                Return myPortCommandSecurity
            End Get
            Set(ByVal value As String)
                myPortCommandSecurity = value
            End Set
        End Property
        ''' <summary>
        ''' Both string settings default to "Off" rather than empty, so IsPortCommandSecurity needs
        ''' no normalization on a new instance.
        ''' </summary>
        Dim myPortCommandSecurity As String = Common_Off

        ''' <summary>
        ''' FTPコマンド禁止設定
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>FTPコマンド禁止設定</returns>
        Public Property CommandProhibition() As String
            Get
                Return myCommandProhibition
            End Get
            Set(ByVal value As String)
                myCommandProhibition = value
            End Set
        End Property
        Dim myCommandProhibition As String = Common_Off

#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

        ''' <summary>
        ''' マシン情報をディープコピーする
        ''' </summary>
        Public Function Copy() As CFtpd
            Dim objInfo As New CFtpd()

            objInfo.Enable = Me.Enable
            ' The clone receives the object CFtpPrintPasswordChange.Copy returns instead of
            ' sharing the source's reference.
            objInfo.FtpPrintPasswordChange = Me.FtpPrintPasswordChange.Copy()
            objInfo.PortCommandSecurity = Me.PortCommandSecurity
            objInfo.CommandProhibition = Me.CommandProhibition

            Return objInfo
        End Function

        ''' <summary>
        ''' 自身と指定されたオブジェクトが等しいかどうか評価する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFtpd) As Boolean
            ' objInfo and every string field on this side must be non-Nothing. Comparison is
            ' ordinal, and the first mismatch returns False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.FtpPrintPasswordChange.Equals(.FtpPrintPasswordChange) Then Return False
                If Not Me.PortCommandSecurity.Equals(.PortCommandSecurity) Then Return False
                If Not Me.CommandProhibition.Equals(.CommandProhibition) Then Return False
            End With
            Return True
        End Function

#Region "Property"
        ''' <summary>
        ''' Ftpd 有効無効
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' For example, "True" gives True and "0" gives False. Reading does not rewrite the
                ' field.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' FTPコマンドに対するポートコマンドのセキュリティ設定
        ''' </summary>
        ''' <value>PortCommandSecurity</value>
        ''' <returns>FTPコマンドに対するポートコマンドのセキュリティ設定</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPortCommandSecurity() As Boolean
            Get
                ' An empty or Nothing field is rewritten to "Off" by this read. Equals against an
                ' instance still holding "" then returns False.
                If String.IsNullOrEmpty(Me.myPortCommandSecurity) Then
                    Me.myPortCommandSecurity = Common_Off
                End If
                ' Only the exact text "On" reads as True. "on" or any other text reads as False.
                If Me.myPortCommandSecurity.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only Common_On or Common_Off, so a value set this way always
                ' reads back unchanged.
                If value Then
                    Me.myPortCommandSecurity = Common_On
                Else
                    Me.myPortCommandSecurity = Common_Off
                End If
            End Set
        End Property

#End Region


    End Class
End Namespace
