' Holds a device's NetWare settings as an XML-serializable data object with its values stored as
' text. Frame type, print mode and the two flags are Strings, while the PServer and NPrinter
' parameter lists are nested objects. The XmlIgnore'd Is* properties convert three of the flags to
' and from Boolean. Copy and Equals walk the same seven properties, passing the two lists through
' their own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' NetWare情報
	''' </summary>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
	Public Class CNetWare
#Region "プロパティ"
		Public Const PServerList_MAX As Integer = 1
        Public Const NPrinterList_MAX As Integer = 1

		''' <summary>
		''' Frame type texts; the default is Auto. FrameType is stored as given and not checked
		''' against this list.
		''' </summary>
		Public Const FrameType_Auto As String = "Auto"
		Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
		Public Const FrameType_EthernetII As String = "EthernetII"
		Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
		Public Const FrameType_EthernetSnap As String = "EthernetSnap"
		''' <summary>
		''' Print mode texts; the default is PServer. Both lists are kept, copied and compared
		''' whatever the mode.
		''' </summary>
		Public Const PrintMode_PServer As String = "PServer"
		Public Const PrintMode_NPrinter As String = "NPrinter"

		Private myEnable As String = "False"
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		Private myFrameType As String = FrameType_Auto
		Public Property FrameType() As String
			Get
				Return myFrameType
			End Get
			Set(ByVal Value As String)
				myFrameType = Value
			End Set
		End Property

		Private myPrintMode As String = PrintMode_PServer
		Public Property PrintMode() As String
			Get
				Return myPrintMode
			End Get
			Set(ByVal Value As String)
				myPrintMode = Value
			End Set
		End Property

		''' <summary>
		''' True becomes "True" at initialisation, so IsEnableAuthenticationSystem starts True,
		''' while Enable and EnableIpx start "False".
		''' </summary>
		Private myEnableAuthenticationSystem As String = True
		Public Property EnableAuthenticationSystem() As String
			Get
				Return myEnableAuthenticationSystem
			End Get
			Set(ByVal Value As String)
				myEnableAuthenticationSystem = Value
			End Set
		End Property

        Private myEnableIpx As String = False
        Public Property EnableIpx() As String
            Get
                Return myEnableIpx
            End Get
            Set(ByVal Value As String)
                myEnableIpx = Value
            End Set
        End Property


		''' <summary>
		''' Both lists are created with the instance, because Copy and Equals call their members
		''' without checking for Nothing.
		''' </summary>
		Private myPServerList As New Parameter.CPServerList
		Public Property PServerList() As Parameter.CPServerList
			Get
				Return Me.myPServerList
			End Get
			Set(ByVal Value As Parameter.CPServerList)
				Me.myPServerList = Value
			End Set
		End Property

		Private myNPrinterList As New Parameter.CNPrinterList
		Public Property NPrinterList() As Parameter.CNPrinterList
			Get
				Return Me.myNPrinterList
			End Get
			Set(ByVal Value As Parameter.CNPrinterList)
				Me.myNPrinterList = Value
			End Set
		End Property

#Region " method Copy "
        ''' <summary>
        ''' Copies the five strings and passes both lists through their own Copy().
        ''' </summary>
        Public Function Copy() As CNetWare
            Dim objClone As New CNetWare
            With objClone
                .Enable = Me.Enable
                .FrameType = Me.FrameType
                .PrintMode = Me.PrintMode
                .EnableAuthenticationSystem = Me.EnableAuthenticationSystem
                .EnableIpx = Me.EnableIpx
                .PServerList = Me.PServerList.Copy()
                .NPrinterList = Me.NPrinterList.Copy()
            End With
            Return objClone
        End Function
#End Region

#Region " method Equals "
        ''' <summary>
        ''' Overloads, so it applies only to arguments typed as CNetWare. The comparison is ordinal:
        ''' "True" against "true" returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetWare) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.FrameType.Equals(.FrameType) Then Return False
                If Not Me.PrintMode.Equals(.PrintMode) Then Return False
                If Not Me.EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) Then Return False
                If Not Me.EnableIpx.Equals(.EnableIpx) Then Return False
                If Not Me.PServerList.Equals(.PServerList) Then Return False
                If Not Me.NPrinterList.Equals(.NPrinterList) Then Return False
            End With
            Return True
        End Function
#End Region

#End Region

#Region "Properties for use"
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Implicit String-to-Boolean conversion. It throws InvalidCastException for text
				' such as "On" or "".
				Return myEnable
			End Get
			Set(ByVal Value As Boolean)
				' Stores "True" or "False".
				myEnable = Value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsEnableIpx() As Boolean
			Get
				Return myEnableIpx
			End Get
			Set(ByVal Value As Boolean)
				myEnableIpx = Value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsEnableAuthenticationSystem() As Boolean
			Get
				Return myEnableAuthenticationSystem
			End Get
			Set(ByVal Value As Boolean)
				myEnableAuthenticationSystem = Value
			End Set
		End Property
#End Region

	End Class

End Namespace
