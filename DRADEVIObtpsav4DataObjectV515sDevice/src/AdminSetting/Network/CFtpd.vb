' Holds a group of settings as a serializable object of XML type Ftpd. It has an enable flag
' stored as True or False text, a nested Parameter.CFtpPrintPasswordChange, and two texts that use
' the On/Off and Prohibition_ constants. Two XML-ignored Boolean properties wrap stored texts, one
' through VB Boolean conversion and one by matching the constant On. Copy and Equals handle all
' four stored members in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Ftpd")> _
    Public Class CFtpd

#Region "Declarations"

        Private myEnable As String = "False"
        Private myFtpPrintPasswordChange As New Parameter.CFtpPrintPasswordChange
        ''' <summary>
        ''' Defaults to Off. A Const may be used above its declaration, so the order of these fields
        ''' and constants does not matter.
        ''' </summary>
        Private myPortCommandSecurity As String = Common_Off
        ''' <summary>
        ''' Starts as Off; the two Prohibition_ constants give further texts alongside it, and this
        ''' field has no Boolean view.
        ''' </summary>
        Private myCommandProhibition As String = Common_Off
        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"
        Public Const Prohibition_Pasv_Epsv As String = "Pasv_Epsv"
        Public Const Prohibition_Port_Eprt As String = "Port_Eprt"

#End Region

#Region "Properties"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property FtpPrintPasswordChange() As Parameter.CFtpPrintPasswordChange
            Get
                Return myFtpPrintPasswordChange
            End Get
            Set(ByVal Value As Parameter.CFtpPrintPasswordChange)
                myFtpPrintPasswordChange = Value
            End Set
        End Property

        Public Property PortCommandSecurity() As String
            Get
                Return myPortCommandSecurity
            End Get
            Set(ByVal Value As String)
                myPortCommandSecurity = Value
            End Set
        End Property

        Public Property CommandProhibition() As String
            Get
                Return myCommandProhibition
            End Get
            Set(ByVal Value As String)
                myCommandProhibition = Value
            End Set
        End Property

#End Region

#Region "Constractor"

        Public Sub New()
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' FtpPrintPasswordChange is copied through its own Copy, so no instance is shared.
        ''' The string settings are independent.
        ''' </summary>
        Public Function Copy() As CFtpd
            Dim objCopy As New CFtpd
            With objCopy
                .Enable = Me.Enable
                .FtpPrintPasswordChange = Me.FtpPrintPasswordChange.Copy()
                .PortCommandSecurity = Me.PortCommandSecurity
                .CommandProhibition = Me.CommandProhibition
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison in declaration order: PortCommandSecurity On against
        ''' on returns False here. IsPortCommandSecurity likewise reads only On as True.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFtpd) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.FtpPrintPasswordChange.Equals(.FtpPrintPasswordChange) Then Return False
                If Not Me.PortCommandSecurity.Equals(.PortCommandSecurity) Then Return False
                If Not Me.CommandProhibition.Equals(.CommandProhibition) Then Return False
            End With

            Return True
        End Function

#End Region

#Region "IsPermitIP"

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' VB Boolean conversion accepts True or False in any case, or numeric text. An
                ' empty Enable throws InvalidCastException, while the default False converts
                ' cleanly.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPortCommandSecurity() As Boolean
            Get
                ' Empty or Nothing is replaced by Off before the comparison. Reading this property
                ' can therefore change the stored text, and with it the result of Equals against
                ' an instance still holding empty.
                If String.IsNullOrEmpty(myPortCommandSecurity) Then myPortCommandSecurity = Common_Off
                ' Only the exact text On is True; for example Pasv_Epsv or on reads False.
                If myPortCommandSecurity.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myPortCommandSecurity = Common_On
                Else
                    myPortCommandSecurity = Common_Off
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
