' Holds scan service settings as strings for XML serialization, with IsEnable as an XmlIgnore
' Boolean view over the Enable text. Copy and Equals cover the same five fields, so a new field
' belongs in both.
Option Strict On
Option Explicit On

Namespace AdminSetting.Network.Parameter
	<System.Xml.Serialization.XmlType(TypeName := "ScanService")> _
	Public Class CScanService
		Private myEnable As String
		Private myScannerName As String
		Private myPlaceName As String
		Private myScannerInfo As String
		Private myTimeOut As String
        ''' <summary>
        ''' Private On/Off text; only IsEnable reads and writes these values.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		Public Property ScannerName() As String
			Get
				Return myScannerName
			End Get
			Set(ByVal Value As String)
				myScannerName = Value
			End Set
		End Property

		Public Property PlaceName() As String
			Get
				Return myPlaceName
			End Get
			Set(ByVal Value As String)
				myPlaceName = Value
			End Set
		End Property

		Public Property ScannerInfo() As String
			Get
				Return myScannerInfo
			End Get
			Set(ByVal Value As String)
				myScannerInfo = Value
			End Set
		End Property

		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property

		''' <summary>
		''' Every field starts non-Nothing, which Equals needs; TimeOut is kept as text, so "30" and
		''' "030" compare unequal.
		''' </summary>
		Public Sub New()
			myEnable = ""
			myScannerName = ""
			myPlaceName = ""
			myScannerInfo = ""
			myTimeOut = "30"
		End Sub

		''' <summary>
		''' Field-by-field copy into a new instance; the strings are immutable, so nothing is shared
		''' that could change.
		''' </summary>
		Public Function Copy() As CScanService
			Dim retInfo As New CScanService
			With retInfo
				.Enable = Me.Enable
				.ScannerName = Me.ScannerName
				.PlaceName = Me.PlaceName
				.ScannerInfo = Me.ScannerInfo
				.TimeOut = Me.TimeOut
			End With
			Return retInfo
		End Function

		''' <summary>
		''' Ordinal, case-sensitive comparison of the five fields, returning False at the first
		''' difference; objInfo and this object's fields must be non-Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CScanService) As Boolean
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then
					Return False
				End If
				If Me.ScannerName.Equals(.ScannerName) = False Then
					Return False
				End If
				If Me.PlaceName.Equals(.PlaceName) = False Then
					Return False
				End If
				If Me.ScannerInfo.Equals(.ScannerInfo) = False Then
					Return False
				End If
				If Me.TimeOut.Equals(.TimeOut) = False Then
					Return False
				End If

			End With

			Return True
		End Function

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
                ' Only the exact text Off gives False; anything else, including the constructor's
                ' empty string or Nothing, gives True. The setter stores On or Off.
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
			End Get
			Set(ByVal value As Boolean)
				If value Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
				End If
			End Set
		End Property

	End Class
End Namespace
