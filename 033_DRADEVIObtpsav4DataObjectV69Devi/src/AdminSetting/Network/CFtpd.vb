' Holds FTP server settings for XmlSerializer under the type name Ftpd: an enable switch, a nested
' FTP print password object and two command security strings. Copy and Equals cover these four
' values in order and delegate the nested object to its own Copy and Equals. Two XmlIgnore
' properties give Boolean views. IsEnable converts the "True"/"False" Enable text, while
' IsPortCommandSecurity maps the Common_On and Common_Off texts, so the two switches use different
' text conventions.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Ftpdクラス
    ''' </summary>
    <XmlType("Ftpd")> _
    Public Class CFtpd
        ''' <summary>
        ''' 共通(Off)
        ''' </summary>
        Public Const Common_Off As String = "Off"
        ''' <summary>
        ''' 共通(On)
        ''' </summary>
        Public Const Common_On As String = "On"

        ''' <summary>
        ''' PASV/EPSV禁止
        ''' </summary>
        Public Const Prohibition_Pasv_Epsv As String = "Pasv_Epsv"
        ''' <summary>
        ''' PORT/EPRT禁止
        ''' </summary>
        Public Const Prohibition_Port_Eprt As String = "Port_Eprt"

        ''' <summary>
        ''' Enable uses "True"/"False" text for IsEnable's conversion, while the two security
        ''' strings start at Common_Off.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Created at construction so Copy and Equals can call into it. Assigning Nothing makes
        ''' both methods throw.
        ''' </summary>
        Private myFtpPrintPasswordChange As New CFtpPrintPasswordChange
        Private myPortCommandSecurity As String = Common_Off
        ''' <summary>
        ''' CommandProhibition starts at Common_Off, alongside the Prohibition_ constants declared
        ''' above. This class gives it no Boolean view.
        ''' </summary>
        Private myCommandProhibition As String = Common_Off


        ''' <summary>
        ''' FTP(受信)を利用するか
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property


        ''' <summary>
        ''' FTPプリントのパスワード変更
        ''' </summary>
        Public Property FtpPrintPasswordChange() As CFtpPrintPasswordChange
            Get
                Return Me.myFtpPrintPasswordChange
            End Get
            Set(ByVal value As CFtpPrintPasswordChange)
                Me.myFtpPrintPasswordChange = value
            End Set
        End Property


        ''' <summary>
        ''' （基本設定）PORTコマンドセキュリティ
        ''' </summary>
        Public Property PortCommandSecurity() As String
            Get
                Return Me.myPortCommandSecurity
            End Get
            Set(ByVal value As String)
                Me.myPortCommandSecurity = value
            End Set
        End Property


        ''' <summary>
        ''' （基本設定）パッシブコマンドセキュリティ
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
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' データコピー.
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        Public Function Copy() As CFtpd
            Dim mySample As New CFtpd
            With mySample
                .Enable = Me.Enable
                ' The nested object is taken through its own Copy rather than Me's reference.
                .FtpPrintPasswordChange = Me.FtpPrintPasswordChange.Copy()
                .PortCommandSecurity = Me.PortCommandSecurity
                .CommandProhibition = Me.CommandProhibition
            End With
            Return mySample
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">比較するデータクラス</param>
        ''' <returns>True:等しい False:等しくない</returns>
        Public Overloads Function Equals(ByVal objInfo As CFtpd) As Boolean
            ' objInfo and Me's strings must not be Nothing. The comparisons are ordinal and
            ' case-sensitive and stop at the first difference.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.FtpPrintPasswordChange.Equals(.FtpPrintPasswordChange) Then
                    Return False
                End If

                If Not Me.PortCommandSecurity.Equals(.PortCommandSecurity) Then
                    Return False
                End If

                If Not Me.CommandProhibition.Equals(.CommandProhibition) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' The getter converts myEnable with VB's Boolean conversion, so it needs text such as
        ''' "True" or "False". The setter stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Kept out of the XML so only PortCommandSecurity is serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPortCommandSecurity() As Boolean
            Get
                ' Reading turns an empty or Nothing value into "Off", so a read can change the
                ' object. With "" stored, reading this property makes Equals against an earlier
                ' copy return False.
                If String.IsNullOrEmpty(myPortCommandSecurity) Then
                    myPortCommandSecurity = Common_Off
                End If

                ' Only the exact text "On" gives True; any other text gives False.
                If myPortCommandSecurity.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' After any set the field holds exactly "On" or "Off".
                If value Then
                    myPortCommandSecurity = Common_On
                Else
                    myPortCommandSecurity = Common_Off
                End If
            End Set
        End Property
    End Class
End Namespace
