' Holds FTP server settings as three strings plus a nested print-password object, serialized under
' the type name Ftpd. Enable is Boolean text that IsEnable parses with CType. PortCommandSecurity
' uses On/Off and is read through IsPortCommandSecurity. CommandProhibition has no wrapper and is
' expected to be Off or one of the two Prohibition_ texts. Copy and Equals cover all four
' properties and need every field non-null.
Option Explicit On
Option Strict On

Namespace AdminSetting.Network

    ''' <summary>
    ''' Ftpdコントロールハンドル
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Ftpd")> _
    Public Class CFtpd
        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const Common_Off As String = "Off"

        ''' <summary>
        ''' On
        ''' </summary>
        Public Const Common_On As String = "On"

        ''' <summary>
        ''' Pasv, Epsvコマンド禁止
        ''' </summary>
        Public Const Prohibition_Pasv_Epsv As String = "Pasv_Epsv"

        ''' <summary>
        ''' Port, Eprtコマンド禁止
        ''' </summary>
        Public Const Prohibition_Port_Eprt As String = "Port_Eprt"

#Region "Public Property"

        ''' <summary>
        ''' Boolean text with a default of "False", read through IsEnable.
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Ftpdの設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Created in the constructor. Copy and Equals call into it, so it must not be set to
        ''' Nothing.
        ''' </summary>
        Private myFtpPrintPasswordChange As Parameter.CFtpPrintPasswordChange
        ''' <summary>
        ''' FTPプリントパスワード変更コントロールハンドル
        ''' </summary>
        Public Property FtpPrintPasswordChange() As Parameter.CFtpPrintPasswordChange
            Get
                Return myFtpPrintPasswordChange
            End Get
            Set(ByVal Value As Parameter.CFtpPrintPasswordChange)
                myFtpPrintPasswordChange = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts at Common_Off and holds On or Off through IsPortCommandSecurity.
        ''' </summary>
        Private myPortCommandSecurity As String
        ''' <summary>
        ''' PortCommandSecurity
        ''' </summary>
        Public Property PortCommandSecurity() As String
            Get
                Return myPortCommandSecurity
            End Get
            Set(ByVal Value As String)
                myPortCommandSecurity = Value
            End Set
        End Property

        ''' <summary>
        ''' The constructor sets Common_Off. The Prohibition_ constants name the two other texts,
        ''' and nothing converts this field to a Boolean.
        ''' </summary>
        Private myCommandProhibition As String
        ''' <summary>
        ''' CommandProhibition
        ''' </summary>
        Public Property CommandProhibition() As String
            Get
                Return myCommandProhibition
            End Get
            Set(ByVal Value As String)
                myCommandProhibition = Value
            End Set
        End Property

#End Region

#Region "Public function"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every field gets a non-null value, and the two On/Off fields start at Off rather
            ' than "".
            myEnable = "False"
            myFtpPrintPasswordChange = New Parameter.CFtpPrintPasswordChange
            myPortCommandSecurity = Common_Off
            myCommandProhibition = Common_Off
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CFtpd
            Copy = New CFtpd
            With Copy
                .Enable = Me.Enable
                ' The nested object is cloned through its own Copy.
                .FtpPrintPasswordChange = Me.FtpPrintPasswordChange.Copy()
                .PortCommandSecurity = Me.PortCommandSecurity
                .CommandProhibition = Me.CommandProhibition
            End With
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較元</param>
        Public Overloads Function Equals(ByVal objInfo As CFtpd) As Boolean
            ' objInfo must not be Nothing. The string comparisons are ordinal, so "pasv_epsv" does
            ' not equal Prohibition_Pasv_Epsv.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.FtpPrintPasswordChange.Equals(.FtpPrintPasswordChange) = False Then Return False
                If Me.PortCommandSecurity.Equals(.PortCommandSecurity) = False Then Return False
                If Me.CommandProhibition.Equals(.CommandProhibition) = False Then Return False
            End With
            ' True when all four properties matched.
            Return True
        End Function

#End Region

#Region "Compatible"

        ''' <summary>
        ''' [Only for compatibility]Booleanとして取り扱うために追加
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Needs Enable to hold text CType can read as Boolean; "On" or "" throws
                ' InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' [Only for compatibility]Boolean"としてOFF/ONを取り扱うために追加
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPortCommandSecurity() As Boolean
            Get
                ' Reading stores Off into an empty or Nothing field, so the serialized value
                ' changes after a read.
                If String.IsNullOrEmpty(myPortCommandSecurity) Then myPortCommandSecurity = Common_Off
                ' Only the exact text "On" gives True.
                If myPortCommandSecurity.Equals(Common_On) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter always stores one of the two constants.
                If value Then
                    myPortCommandSecurity = Common_On
                Else
                    myPortCommandSecurity = Common_Off
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
