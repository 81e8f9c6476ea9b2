' Holds FTP server settings: an enable flag stored as "True"/"False" text, a nested print-password
' object, and two On/Off text settings. Copy and Equals walk the same four members. IsEnable and
' IsPortCommandSecurity turn their text into Booleans in two different ways.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	<XmlType(TypeName:="Ftpd")> _
	Public Class CFtpd

		#Region "Member variant"
		Private myEnable As String = "False"
		Private myFtpPrintPasswordChange As New CFtpPrintPasswordChange
		''' <summary>
		''' Uses Common_Off, which is declared further down the class; VB allows this for constants.
		''' </summary>
		Private myPortCommandSecurity As String = Common_Off
		Private myCommandProhibition As String = Common_Off
		#End Region

		#Region "Properties"
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		Public Property FtpPrintPasswordChange() As CFtpPrintPasswordChange
			Get
				Return myFtpPrintPasswordChange
			End Get
			Set(ByVal value As CFtpPrintPasswordChange)
				myFtpPrintPasswordChange = value
			End Set
		End Property

		Public Property PortCommandSecurity() As String
			Get
				Return myPortCommandSecurity
			End Get
			Set(ByVal value As String)
				myPortCommandSecurity = value
			End Set
		End Property

		Public Property CommandProhibition() As String
			Get
				Return myCommandProhibition
			End Get
			Set(ByVal value As String)
				myCommandProhibition = value
			End Set
		End Property

		#End Region

		Public Function Copy() As CFtpd
			Dim objInfo As New CFtpd
			With objInfo
				.Enable = Enable
				' The nested password object is taken from its own Copy rather than assigned
				' directly; the strings are shared as they are immutable.
				.FtpPrintPasswordChange = FtpPrintPasswordChange.Copy()
				.PortCommandSecurity = PortCommandSecurity
				.CommandProhibition = CommandProhibition
			End With

			Return objInfo
		End Function

		''' <summary>
		''' Returns False at the first differing member, comparing text case-sensitively; objInfo
		''' must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CFtpd) As Boolean
			With objInfo
				If Enable.Equals(.Enable) = False Then
					Return False
				End If
				If FtpPrintPasswordChange.Equals(.FtpPrintPasswordChange) = False Then
					Return False
				End If
				If PortCommandSecurity.Equals(.PortCommandSecurity) = False Then
					Return False
				End If
				If CommandProhibition.Equals(.CommandProhibition) = False Then
					Return False
				End If
			End With
			Return True
		End Function

		#Region "Conversion of member between external and internal values"
		Public Const Common_Off As String = "Off"
		Public Const Common_On As String = "On"

		Public Const Prohibition_Pasv_Epsv As String = "Pasv_Epsv"
		Public Const Prohibition_Port_Eprt As String = "Port_Eprt"

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Enable is "True"/"False" text, not On/Off: CBool("True") gives True, while "On"
				' or an empty value throws InvalidCastException.
				Return CBool(myEnable)
			End Get
			Set(ByVal value As Boolean)
				myEnable = CStr(value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsPortCommandSecurity() As Boolean
			Get
				' A read rewrites an empty value to "Off" before testing, so it returns False and
				' later Equals calls see "Off".
				If String.IsNullOrEmpty(myPortCommandSecurity) Then
					myPortCommandSecurity = Common_Off
				End If
				' Only the exact text "On" reads as True; "on" or any other text reads False and
				' is kept unchanged.
				If myPortCommandSecurity.Equals(Common_On) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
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
