' Holds FTP server settings for XML serialization: an enable flag, a nested password-change object
' and two command-control settings held as text. Copy and Equals cover the four properties and
' delegate the nested object to its own Copy and Equals. Two XmlIgnore helpers give Boolean views.
' IsEnable works over Enable by implicit conversion and uses True/False text.
' IsPortCommandSecurity works over PortCommandSecurity with the On/Off constants, so the two flags
' use different text for the same state.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

<System.Xml.Serialization.XmlType(TypeName:="Ftpd")> _
Public Class CFtpd

    Public Sub New()

    End Sub

#Region "定数"

    ''' <summary>
    ''' IsPortCommandSecurity writes only Common_On or Common_Off. The Prohibition_ pair is not
    ''' referenced in this class, and no setter checks a value against any of these constants.
    ''' </summary>
    Public Const Common_Off As String = "Off"
    Public Const Common_On As String = "On"

    Public Const Prohibition_Pasv_Epsv As String = "Pasv_Epsv"
    Public Const Prohibition_Port_Eprt As String = "Port_Eprt"


#End Region

#Region "プロパティ"

    Private myEnable As String = "False"
    ''' <summary>
    ''' サーバー設定
    ''' </summary>
    ''' <value>サーバー設定</value>
    ''' <returns>サーバー設定</returns>
    ''' <remarks>default = "False"</remarks>
    Public Property Enable() As String
        Set(ByVal Value As String)
            myEnable = Value
        End Set
        Get
            Return myEnable
        End Get
    End Property

    Private myFtpPrintPasswordChange As New Parameter.CFtpPrintPasswordChange
    ''' <summary>
    ''' FTPプリント実行用パスワードとコマンドプロトコル設定用パスワードを取得または設定します
    ''' </summary>
    ''' <value>FtpPrintPasswordChange</value>
    ''' <returns>FtpPrintPasswordChange</returns>
    ''' <remarks></remarks>
    Public Property FtpPrintPasswordChange() As Parameter.CFtpPrintPasswordChange
        Set(ByVal value As Parameter.CFtpPrintPasswordChange)
            myFtpPrintPasswordChange = value
        End Set
        Get
            Return myFtpPrintPasswordChange
        End Get
    End Property

    ''' <summary>
    ''' Both command settings start as Common_Off rather than empty, so IsPortCommandSecurity reads
    ''' False on a new instance without rewriting the field.
    ''' </summary>
    Private myPortCommandSecurity As String = Common_Off
    ''' <summary>
    ''' リモートホストのIPアドレスを利用するポートコマンドの、許可、拒否の状態を取得または設定します
    ''' </summary>
    ''' <value>PortCommandSecurity</value>
    ''' <returns>PortCommandSecurity</returns>
    ''' <remarks></remarks>
    Public Property PortCommandSecurity() As String
        Set(ByVal value As String)
            myPortCommandSecurity = value
        End Set
        Get
            Return myPortCommandSecurity
        End Get
    End Property

    Private myCommandProhibition As String = Common_Off
    ''' <summary>
    ''' ポートコマンド禁止設定を取得または設定します
    ''' </summary>
    ''' <value>CommandProhibition</value>
    ''' <returns>CommandProhibition</returns>
    ''' <remarks></remarks>
    Public Property CommandProhibition() As String
        Set(ByVal value As String)
            myCommandProhibition = value
        End Set
        Get
            Return myCommandProhibition
        End Get
    End Property

#End Region

#Region "メソッド"

    ''' <summary>
    ''' 設定値をコピーする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>値型のものはコピーして終了、参照型のものはインスタンスを取得してからコピーする</remarks>
    Public Function Copy() As CFtpd
        Dim ntwFtpd As New CFtpd
        With ntwFtpd
            .Enable = Enable
            ' This is the only nested object, and it is copied through its own Copy. That call
            ' raises NullReferenceException if the property was set to Nothing.
            .FtpPrintPasswordChange = FtpPrintPasswordChange.Copy()
            .PortCommandSecurity = PortCommandSecurity
            .CommandProhibition = CommandProhibition
        End With
        Return ntwFtpd
    End Function

    ''' <summary>
    ''' 設定値を比較する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CFtpd) As Boolean
        With objInfo
            If Not Enable.Equals(.Enable) Then Return False
            If Not FtpPrintPasswordChange.Equals(.FtpPrintPasswordChange) Then Return False
            If Not PortCommandSecurity.Equals(.PortCommandSecurity) Then Return False
            If Not CommandProhibition.Equals(.CommandProhibition) Then Return False
        End With

        Return True
    End Function

#End Region

#Region "プロパティ補助"

    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Set(ByVal Value As Boolean)
            ' The implicit conversion stores "True" or "False", not On/Off. Reading converts the
            ' text back and raises InvalidCastException for text that is neither True/False in any
            ' case nor a number.
            myEnable = Value
        End Set
        Get
            Return myEnable
        End Get
    End Property

    <XmlIgnore()> _
    Public Property IsPortCommandSecurity() As Boolean
        Set(ByVal Value As Boolean)
            If Value Then
                myPortCommandSecurity = Common_On
            Else
                myPortCommandSecurity = Common_Off
            End If
        End Set
        Get
            ' An empty or Nothing value is rewritten to Off while reading, so after this getter
            ' runs, Equals sees "Off" where it saw "" before. Only the exact text "On" reads as
            ' True.
            If String.IsNullOrEmpty(myPortCommandSecurity) Then
                myPortCommandSecurity = Common_Off
            End If
            If myPortCommandSecurity.Equals(Common_On) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region

End Class

End Namespace
