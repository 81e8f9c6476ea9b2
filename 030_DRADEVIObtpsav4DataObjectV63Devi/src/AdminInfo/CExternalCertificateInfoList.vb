' Holds two admin data objects for XML serialization: a typed list of external certificate entries
' and a record of Ieee8021x connect and authenticate status strings. The list wraps
' CollectionBase's inner list and casts on read. Its Copy and Equals walk the items by index and
' defer to each item's own Copy and Equals. The status class stores two free strings, and its
' constants name the values those strings are meant to carry, though nothing checks a value
' against them. Both types keep a parameterless constructor, which XmlSerializer needs in order to
' rebuild them.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.ComponentModel.DefaultValueAttribute

Namespace AdminInfo

	''' <summary>
	''' XmlSerializer handles this type as a collection through the typed Add and the default Item
	''' indexer, so those two signatures decide the element type it reads and writes.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.AdminInfo")> Public Class CExternalCertificateInfoList
		Inherits CollectionBase

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Returns the index the item received, which equals the Count before the call;
		''' CollectionBase's default validation refuses Nothing with ArgumentNullException.
		''' </summary>
		Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
			Return (MyBase.List.Add(value))
		End Function
		Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
			Get
				' An index outside 0 to Count-1 raises ArgumentOutOfRangeException from the inner
				' list.
				Return CType(MyBase.List(index), ExternalCertificateInfo.CExternalCertificateInfo)
			End Get
			Set(ByVal Value As ExternalCertificateInfo.CExternalCertificateInfo)
				MyBase.List(index) = Value
			End Set
		End Property
		Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
			Return (MyBase.List.IndexOf(value))
		End Function
		Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
			MyBase.List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
			MyBase.List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
			Return (MyBase.List.Contains(value))
		End Function

		''' <summary>
		''' Builds a new list in the same order from each item's Copy result; an empty list yields
		''' an empty copy.
		''' </summary>
		Public Function Copy() As CExternalCertificateInfoList
			Dim ret As New CExternalCertificateInfoList

			For i As Integer = 0 To MyBase.Count - 1
				ret.Add(Me.Item(i).Copy)
			Next

			Return ret
		End Function

		''' <summary>
		''' Nothing or a different Count returns False before any item is compared. Item i of the
		''' argument is matched only against item i of this list, using the argument item's Equals,
		''' so the same items in another order compare unequal.
		''' </summary>
		Public Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
			If objInfo Is Nothing Then Return False
			If objInfo.Count <> MyBase.Count Then Return False

			For i As Integer = 0 To MyBase.Count - 1
				If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
			Next
			Return True
		End Function

	End Class

	''' <summary>
	''' Both status properties start as empty strings and are meant to hold one of the constants
	''' below, but any string is stored exactly as given.
	''' </summary>
	<System.Xml.Serialization.XmlType(TypeName:="Ieee8021xStatus")> Public Class CIeee8021xStatus

#Region "Constant"
		' ConnectStatus
		Public Const ConnectStatus_Connected As String = "Connected"				' Wireless Network(IBSS,ESS)
		Public Const ConnectStatus_Adhoc As String = "Adhoc"						' Direct connection with terminal
		Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"			' Direct connection with terminal
		Public Const ConnectStatus_NotConnected As String = "NotConnected"		' Warming up for connection Or Scan End
		Public Const ConnectStatus_DisConnected As String = "DisConnected"		' Disconnected Or Scan End
		''' <summary>
		''' ConnectStatus_Error and AuthenticateStatus_Error share the text "Error", so that string
		''' alone does not tell which property it came from.
		''' </summary>
		Public Const ConnectStatus_Error As String = "Error"						' Error
		' AuthenticateStatus
		Public Const AuthenticateStatus_Authenticated As String = "Authenticated"					' End Authenticated
		Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"				' In the process of authentication(before authentication terminated 'ap marid info is recieived interval)
		Public Const AuthenticateStatus_Waiting As String = "Waiting"								' Before End Authentication Case 'Ap marid Info is not recieived
		Public Const AuthenticateStatus_Disabled As String = "Disabled"							' Not Iexe8021x Authenticate Mode
		Public Const AuthenticateStatus_Error As String = "Error"									' Error
#End Region

		' Connect Status 
		Private myConnectStatus As String = ""
		Public Property ConnectStatus() As String
			Get
				Return myConnectStatus
			End Get
			Set(ByVal Value As String)
				myConnectStatus = Value
			End Set
		End Property
		' Authenticate Status 
		Private myAuthenticateStatus As String = ""
		Public Property AuthenticateStatus() As String
			Get
				Return myAuthenticateStatus
			End Get
			Set(ByVal Value As String)
				myAuthenticateStatus = Value
			End Set
		End Property


		' Copy
		Public Function Copy() As CIeee8021xStatus
			' Strings are immutable, so copying the two references yields a fully independent
			' status object.
			Dim ret As New CIeee8021xStatus
			With ret
				.ConnectStatus = Me.ConnectStatus
				.AuthenticateStatus = Me.AuthenticateStatus
			End With
			Return ret
		End Function

		' Equals
		Public Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
			' A Nothing argument raises NullReferenceException here instead of returning False.
			' The comparison is ordinal and case-sensitive, so "connected" does not equal
			' ConnectStatus_Connected.
			With objInfo
				If ConnectStatus.Equals(.ConnectStatus) = False Then Return False
				If AuthenticateStatus.Equals(.AuthenticateStatus) = False Then Return False
			End With
			Return True
		End Function

		' Constructor
		Public Sub New()

		End Sub
	End Class
End Namespace
