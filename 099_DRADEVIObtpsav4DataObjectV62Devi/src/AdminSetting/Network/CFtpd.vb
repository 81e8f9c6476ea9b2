' Keeps an enable flag and two more settings as strings plus a nested CFtpPrintPasswordChange, for
' XmlSerializer under the type name Ftpd. Two Boolean properties, both left out of the XML, sit
' over the strings with different text conventions: IsEnable uses "True"/"False" through Visual
' Basic's implicit conversion, while IsPortCommandSecurity uses the constants "On" and "Off". Copy
' copies the strings and the nested object through its own Copy, and Equals compares the four
' serialized members in order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Ftpd")> _
    Public Class CFtpd

#Region "定数"
        ''' <summary>
        ''' Common_Off is also the constructor's default for CommandProhibition, not only for
        ''' PortCommandSecurity.
        ''' </summary>
        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"

        ''' <summary>
        ''' Named values for CommandProhibition; its default, "Off", is neither of these.
        ''' </summary>
        Public Const Prohibition_Pasv_Epsv As String = "Pasv_Epsv"
        Public Const Prohibition_Port_Eprt As String = "Port_Eprt"
#End Region

#Region "変数"
        Private myEnable As String
        ''' <summary>
        ''' Created in the constructor; Copy and Equals call into it, so it must not be Nothing.
        ''' </summary>
        Private myFtpPrintPasswordChange As Parameter.CFtpPrintPasswordChange
        Private myPortCommandSecurity As String
        Private myCommandProhibition As String
#End Region

#Region "プロパティ"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Public Property FtpPrintPasswordChange() As Parameter.CFtpPrintPasswordChange
            Get
                Return Me.myFtpPrintPasswordChange
            End Get
            Set(ByVal value As Parameter.CFtpPrintPasswordChange)
                Me.myFtpPrintPasswordChange = value
            End Set
        End Property
        Public Property PortCommandSecurity() As String
            Get
                Return Me.myPortCommandSecurity
            End Get
            Set(ByVal value As String)
                Me.myPortCommandSecurity = value
            End Set
        End Property
        Public Property CommandProhibition() As String
            Get
                Return Me.myCommandProhibition
            End Get
            Set(ByVal value As String)
                Me.myCommandProhibition = value
            End Set
        End Property
#End Region

#Region "追加プロパティ"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' "True"/"False" or numeric text convert; "On", "Off" or "" raise
                ' InvalidCastException, so Enable has to hold the Boolean words, not the On/Off
                ' constants used elsewhere in this class.
                Return Me.myEnable
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsPortCommandSecurity() As Boolean
            Get
                ' A read rewrites a Nothing or empty value to "Off" in the field, so after
                ' reading, Equals sees "Off" where another instance may still hold "".
                If String.IsNullOrEmpty(Me.myPortCommandSecurity) Then
                    Me.myPortCommandSecurity = Common_Off
                End If

                ' Exact, case-sensitive match; any other text, "on" for instance, reads as False.
                If Me.myPortCommandSecurity.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Always leaves one of the two constants in the field.
                If value = True Then
                    Me.myPortCommandSecurity = Common_On
                Else
                    Me.myPortCommandSecurity = Common_Off
                End If
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        Public Sub New()
            ' PortCommandSecurity starts as "Off", so the normalizing branch in
            ' IsPortCommandSecurity only matters after a setter or the XML leaves it empty.
            Me.myEnable = "False"
            Me.myFtpPrintPasswordChange = New Parameter.CFtpPrintPasswordChange
            Me.myPortCommandSecurity = Common_Off
            Me.myCommandProhibition = Common_Off
        End Sub
#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CFtpd
            Dim obj As New CFtpd()
            With obj
                .Enable = Me.Enable
                .FtpPrintPasswordChange = Me.FtpPrintPasswordChange.Copy()
                .PortCommandSecurity = Me.PortCommandSecurity
                .CommandProhibition = Me.CommandProhibition
            End With
            Return obj
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFtpd) As Boolean
            ' Strings are matched ordinally and case-sensitively; objInfo must not be Nothing, and
            ' a Nothing string on Me throws.
            With objInfo
                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                'FtpPrintPasswordChange
                If Not Me.FtpPrintPasswordChange.Equals(.FtpPrintPasswordChange) Then
                    Return False
                End If
                'PortCommandSecurity
                If Not Me.PortCommandSecurity.Equals(.PortCommandSecurity) Then
                    Return False
                End If
                'CommandProhibition
                If Not Me.CommandProhibition.Equals(.CommandProhibition) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
