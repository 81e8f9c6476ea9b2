' Defines XML-serializable classes for the device's network services (AppleTalk, Bonjour, FTP
' client, FTP server, HTTP) and for IP filtering, each mapped to a short XML type name. The on/off
' flag is stored as the string Enable, which is the value serialized. Four of the classes add an
' IsEnable property, marked XmlIgnore, that converts that string to and from Boolean. Copy builds
' a new instance and calls Copy on each nested Parameter object. Equals compares strings
' ordinally, delegates nested objects to their own Equals, and returns False at the first
' mismatch.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network

	''-----------------------------------------------------------------------------
	'' <summary>
	''     DataObjectのネットワーク設定用クラス
	'' </summary>
	'' <remarks>
	'' </remarks>
	''-----------------------------------------------------------------------------
	<XmlType(TypeName:="AppleTalk")> _
	Public Class CAppleTalk

		''' <summary>
		''' Defaults to "False" rather than "", so IsEnable can convert the value on a fresh
		''' instance. CBool("") would throw InvalidCastException.
		''' </summary>
		Private myEnable As String = "False"
		Private myPrinterName As String = ""
		Private myZone As New Parameter.CZone

		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal value As String)
				Me.myEnable = value
			End Set
		End Property

		Public Property PrinterName() As String
			Get
				Return Me.myPrinterName
			End Get
			Set(ByVal value As String)
				Me.myPrinterName = value
			End Set
		End Property

		Public Property Zone() As Parameter.CZone
			Get
				Return Me.myZone
			End Get
			Set(ByVal value As Parameter.CZone)
				Me.myZone = value
			End Set
		End Property

		''' <summary>
		''' Zone is copied through its own Copy method instead of shared, so the new object gets its
		''' own zone instance.
		''' </summary>
		Public Function Copy() As CAppleTalk
			Dim objInfo As New CAppleTalk
			With objInfo
				.Enable = Me.Enable
				.PrinterName = Me.PrinterName
				.Zone = Me.Zone.Copy()
			End With
			Return objInfo
		End Function

		''' <summary>
		''' The argument must be non-Nothing. Enable is compared as text, so "True" and "true"
		''' differ even though both convert to True.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CAppleTalk) As Boolean
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.PrinterName.Equals(.PrinterName) Then
					Return False
				End If
				If Not Me.Zone.Equals(.Zone) Then
					Return False
				End If
			End With
			Return True
		End Function

		''' <summary>
		''' XmlIgnore keeps this Boolean view out of the XML, leaving Enable as the only serialized
		''' copy. Setting True stores CStr(True), which is "True", and reading converts the stored
		''' string back with CBool.
		''' </summary>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				Return CBool(Me.myEnable)
			End Get
			Set(ByVal value As Boolean)
				Me.myEnable = CStr(value)
			End Set
		End Property

	End Class

	<XmlType(TypeName:="Bonjour")> _
	Public Class CBonjour

		Private myEnable As String = "False"
		Private myBonjourName As String = ""

		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal value As String)
				Me.myEnable = value
			End Set
		End Property

		Public Property BonjourName() As String
			Get
				Return Me.myBonjourName
			End Get
			Set(ByVal value As String)
				Me.myBonjourName = value
			End Set
		End Property

		Public Function Copy() As CBonjour
			Dim objInfo As New CBonjour
			With objInfo
				.Enable = Me.Enable
				.BonjourName = Me.BonjourName
			End With
			Return objInfo
		End Function

		Public Overloads Function Equals(ByVal objInfo As CBonjour) As Boolean
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.BonjourName.Equals(.BonjourName) Then
					Return False
				End If
			End With
			Return True
		End Function

		''' <summary>
		''' Same conversion as CAppleTalk.IsEnable. A non-Boolean string in Enable makes the getter
		''' throw InvalidCastException.
		''' </summary>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				Return CBool(Me.myEnable)
			End Get
			Set(ByVal value As Boolean)
				Me.myEnable = CStr(value)
			End Set
		End Property

	End Class

	<XmlType(TypeName:="FtpClient")> _
	Public Class CFtpClient

		''' <summary>
		''' Only Enable has a non-empty default. TimeOut, PassiveMode and PortNo start empty and are
		''' never converted here.
		''' </summary>
		Private myEnable As String = "False"
		Private myProxy As New Parameter.CFtpClientProxy
		Private myTimeOut As String = ""
		Private myPassiveMode As String = ""
		Private myPortNo As String = ""

		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal value As String)
				Me.myEnable = value
			End Set
		End Property

		Public Property Proxy() As Parameter.CFtpClientProxy
			Get
				Return Me.myProxy
			End Get
			Set(ByVal value As Parameter.CFtpClientProxy)
				Me.myProxy = value
			End Set
		End Property

		Public Property TimeOut() As String
			Get
				Return Me.myTimeOut
			End Get
			Set(ByVal value As String)
				Me.myTimeOut = value
			End Set
		End Property

		Public Property PassiveMode() As String
			Get
				Return Me.myPassiveMode
			End Get
			Set(ByVal value As String)
				Me.myPassiveMode = value
			End Set
		End Property

		Public Property PortNo() As String
			Get
				Return Me.myPortNo
			End Get
			Set(ByVal value As String)
				Me.myPortNo = value
			End Set
		End Property

		''' <summary>
		''' Proxy is deep-copied through its own Copy method. The other fields are strings, so they
		''' are assigned directly.
		''' </summary>
		Public Function Copy() As CFtpClient
			Dim objInfo As New CFtpClient
			With objInfo
				.Enable = Me.Enable
				.Proxy = Me.Proxy.Copy()
				.TimeOut = Me.TimeOut
				.PassiveMode = Me.PassiveMode
				.PortNo = Me.PortNo
			End With
			Return objInfo
		End Function

		Public Overloads Function Equals(ByVal objInfo As CFtpClient) As Boolean
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.Proxy.Equals(.Proxy) Then
					Return False
				End If
				If Not Me.TimeOut.Equals(.TimeOut) Then
					Return False
				End If
				If Not Me.PassiveMode.Equals(.PassiveMode) Then
					Return False
				End If
				If Not Me.PortNo.Equals(.PortNo) Then
					Return False
				End If
			End With
			Return True
		End Function

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				Return CBool(Me.myEnable)
			End Get
			Set(ByVal value As Boolean)
				Me.myEnable = CStr(value)
			End Set
		End Property

	End Class

	<XmlType(TypeName:="Ftpd")> _
	Public Class CFtpd

		''' <summary>
		''' The only setting for this service, held as "True"/"False" text.
		''' </summary>
		Private myEnable As String = "False"

		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal value As String)
				Me.myEnable = value
			End Set
		End Property

		Public Function Copy() As CFtpd
			Dim objInfo As New CFtpd
			With objInfo
				.Enable = Me.Enable
			End With
			Return objInfo
		End Function

		Public Overloads Function Equals(ByVal objInfo As CFtpd) As Boolean
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
			End With
			Return True
		End Function

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				Return CBool(Me.myEnable)
			End Get
			Set(ByVal value As Boolean)
				Me.myEnable = CStr(value)
			End Set
		End Property

	End Class

	''' <summary>
	''' Unlike the other service classes, this one has no IsEnable. Callers read Enable as a string.
	''' </summary>
	<XmlType(TypeName:="Http")> _
	Public Class CHttp

		Private myEnable As String = "False"
		Private myPortList As New Parameter.CPortList
		Private myWebDavServerSetting As New Parameter.CWebDavServerSetting

		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal value As String)
				Me.myEnable = value
			End Set
		End Property

		Public Property PortList() As Parameter.CPortList
			Get
				Return Me.myPortList
			End Get
			Set(ByVal value As Parameter.CPortList)
				Me.myPortList = value
			End Set
		End Property

		Public Property WebDavServerSetting() As Parameter.CWebDavServerSetting
			Get
				Return Me.myWebDavServerSetting
			End Get
			Set(ByVal value As Parameter.CWebDavServerSetting)
				Me.myWebDavServerSetting = value
			End Set
		End Property

		''' <summary>
		''' Both nested objects are copied through their own Copy methods, so the result shares
		''' neither PortList nor WebDavServerSetting with this instance.
		''' </summary>
		Public Function Copy() As CHttp
			Dim objInfo As New CHttp
			With objInfo
				.Enable = Me.Enable
				.PortList = Me.PortList.Copy()
				.WebDavServerSetting = Me.WebDavServerSetting.Copy()
			End With
			Return objInfo
		End Function

		Public Overloads Function Equals(ByVal objInfo As CHttp) As Boolean
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.PortList.Equals(.PortList) Then
					Return False
				End If
				If Not Me.WebDavServerSetting.Equals(.WebDavServerSetting) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class

	''' <summary>
	''' Holds no flag of its own, only the admission and rejection sets, both created on
	''' construction.
	''' </summary>
	<XmlType(TypeName:="Filtering")> _
	Public Class CIPFiltering

		Private myAdmission As New Parameter.CAdmission
		Private myRejection As New Parameter.CRejection

		Public Property Admission() As Parameter.CAdmission
			Get
				Return Me.myAdmission
			End Get
			Set(ByVal value As Parameter.CAdmission)
				Me.myAdmission = value
			End Set
		End Property

		Public Property Rejection() As Parameter.CRejection
			Get
				Return Me.myRejection
			End Get
			Set(ByVal value As Parameter.CRejection)
				Me.myRejection = value
			End Set
		End Property

		''' <summary>
		''' Copies both lists through their own Copy methods.
		''' </summary>
		Public Function Copy() As CIPFiltering
			Dim objInfo As New CIPFiltering
			With objInfo
				.Admission = Me.Admission.Copy()
				.Rejection = Me.Rejection.Copy()
			End With
			Return objInfo
		End Function

		''' <summary>
		''' Equal only when both the admission and rejection sets report equal. The argument must be
		''' non-Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CIPFiltering) As Boolean
			With objInfo
				If Not Me.Admission.Equals(.Admission) Then
					Return False
				End If
				If Not Me.Rejection.Equals(.Rejection) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class

End Namespace
