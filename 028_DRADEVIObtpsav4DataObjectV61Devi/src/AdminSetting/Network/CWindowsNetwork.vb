' Stores the Windows network settings: workgroup, host and comment strings, nested scan, print,
' WINS and SMB server objects, and two switches. DirectHosting follows the "On"/"Off" string
' pattern and has an XmlIgnore Boolean wrapper. The enable switch is kept as Boolean text
' ("True"/"False") and can be reached only through IsEnable. Copy and Equals both visit the same
' nine values, copying and comparing the nested objects through their own methods.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network

	<XmlType(TypeName:="WindowsNetwork")>
	Public Class CWindowsNetwork
		''' <summary>WorkGroup</summary>
		Private myWorkGroup As String = ""
		''' <summary>Host</summary>
		Private myHost As String = ""
		''' <summary>Comment</summary>
		Private myComment As String = ""
		''' <summary>Scan Function</summary>
		Private myScanFunction As New Parameter.CScanFunction()
		''' <summary>Print Function</summary>
		Private myPrintFunction As New Parameter.CPrintFunction()
		''' <summary>Wins</summary>
		Private myWins As New Parameter.CWins()
		''' <summary>CWindowsNetwork Enable</summary>
		Private myEnable As String = CBool(False)
		''' <summary>SmbServerSetting</summary>
		Private mySmbServerSetting As New Parameter.CSmbServerSetting()
		''' <summary>DirectHosting(文字列型)</summary>
		Private myDirectHosting As String = CWindowsNetwork.FUNC_STATUS_OFF
		''' <summary>機能状態 On</summary>
		Private Const FUNC_STATUS_ON As String = "On"
		''' <summary>機能状態 Off</summary>
		Private Const FUNC_STATUS_OFF As String = "Off"

		''' <summary>WorkGroup</summary>
		Public Property WorkGroup() As String
			Get
				Return (myWorkGroup)
			End Get
			Set(Value As String)
				myWorkGroup = Value
			End Set
		End Property
		''' <summary>Host</summary>
		Public Property Host() As String
			Get
				Return (myHost)
			End Get
			Set(Value As String)
				myHost = Value
			End Set
		End Property
		''' <summary>Comment</summary>
		Public Property Comment() As String
			Get
				Return (myComment)
			End Get
			Set(Value As String)
				myComment = Value
			End Set
		End Property
		''' <summary>Scan Function</summary>
		Public Property ScanFunction() As Parameter.CScanFunction
			Get
				Return (myScanFunction)
			End Get
			Set(Value As Parameter.CScanFunction)
				myScanFunction = Value
			End Set
		End Property
		''' <summary>Print Function</summary>
		Public Property PrintFunction() As Parameter.CPrintFunction
			Get
				Return (myPrintFunction)
			End Get
			Set(Value As Parameter.CPrintFunction)
				myPrintFunction = Value
			End Set
		End Property
		''' <summary>Wins</summary>
		Public Property Wins() As Parameter.CWins
			Get
				Return (myWins)
			End Get
			Set(Value As Parameter.CWins)
				myWins = Value
			End Set
		End Property

		''' <summary>SmbServerSetting</summary>
		Public Property SmbServerSetting() As Parameter.CSmbServerSetting
			Get
				Return (mySmbServerSetting)
			End Get
			Set(Value As Parameter.CSmbServerSetting)
				mySmbServerSetting = Value
			End Set
		End Property

		''' <summary>DirectHosting</summary>
		Public Property DirectHosting() As String
			Get
				Return (myDirectHosting)
			End Get
			Set(Value As String)
				myDirectHosting = Value
			End Set
		End Property

		''' <summary>コピー</summary>
		Public Function Copy() As CWindowsNetwork
			Dim _obj As New CWindowsNetwork
			With _obj
				.WorkGroup = Me.WorkGroup
				.Host = Me.Host
				.Comment = Me.Comment
				.ScanFunction = Me.ScanFunction.Copy
				.PrintFunction = Me.PrintFunction.Copy
				.Wins = Me.Wins.Copy
				.SmbServerSetting = Me.SmbServerSetting.Copy
				.DirectHosting = Me.DirectHosting
				' Copied through the Boolean property because no string property exposes myEnable;
				' the round trip stores the copy's text as "True" or "False".
				.IsEnable = Me.IsEnable
			End With
			Return (_obj)
		End Function
		''' <summary>比較</summary>
		Public Function Equals(objInfo As CWindowsNetwork) As Boolean

			' objInfo must not be Nothing. Each check calls Equals on Me's member, so Me's string
			' properties must be non-Nothing as well.
			With objInfo
				If Not Me.WorkGroup.Equals(.WorkGroup) Then
					Return (False)
				End If
				If Not Me.Host.Equals(.Host) Then
					Return (False)
				End If
				If Not Me.Comment.Equals(.Comment) Then
					Return (False)
				End If
				If Not Me.ScanFunction.Equals(.ScanFunction) Then
					Return (False)
				End If
				If Not Me.PrintFunction.Equals(.PrintFunction) Then
					Return (False)
				End If
				If Not Me.Wins.Equals(.Wins) Then
					Return (False)
				End If
				If Not Me.SmbServerSetting.Equals(.SmbServerSetting) Then
					Return False
				End If
				If Not Me.DirectHosting.Equals(.DirectHosting) Then
					Return False
				End If
				' Compared as Booleans after conversion, so the stored texts "True" and "true"
				' count as equal here, while the DirectHosting check above compares its text
				' exactly.
				If Not Me.IsEnable.Equals(.IsEnable) Then
					Return False
				End If
			End With
			Return (True)
		End Function

		''' <summary>DirectHosting有効(無効)フラグ</summary>
		<XmlIgnore()>
		Public Property IsEnableDirectHosting() As Boolean
			Get
				' Only exactly "Off" means disabled; empty or any other text reads as enabled.
				If myDirectHosting = FUNC_STATUS_OFF Then
					Return (False)
				Else
					Return (True)
				End If
			End Get
			Set(Value As Boolean)
				If Value = True Then
					myDirectHosting = FUNC_STATUS_ON
				Else
					myDirectHosting = FUNC_STATUS_OFF
				End If
			End Set
		End Property

		''' <summary>機能有効</summary>
		<XmlIgnore()>
		Public Property IsEnable() As Boolean
			Get
				' The stored string is converted implicitly to Boolean, so it must hold text such
				' as "True" or "False"; a value like "On" makes the conversion throw an
				' InvalidCastException.
				Return Me.myEnable
			End Get
			Set(value As Boolean)
				' Stores the Boolean's text form, "True" or "False".
				Me.myEnable = value
			End Set
		End Property

	End Class

End Namespace
