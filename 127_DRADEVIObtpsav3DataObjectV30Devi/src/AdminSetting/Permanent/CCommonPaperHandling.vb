' Groups common paper-handling settings: six text values and four nested parameter objects (auto
' tray select, receive print, output tray priority and bin setting). Copy takes each nested object
' from its own Copy and shares the strings, which are immutable. Equals walks the same ten
' properties in declaration order and returns False at the first mismatch. Each nested object's
' equality is left to that parameter class's own Equals.
Namespace AdminSetting.Permanent
	<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV30.Device.AdminSetting.Permanent")> _
	Public Class CCommonPaperHandling
		' Field
		Private myAutoTraySelect As New Parameter.CAutoTraySelect
		''' <summary>
		''' The string settings default to "" and are kept as raw text, and nothing here checks them
		''' against a set of allowed values.
		''' </summary>
		Private myTrayUnmatch As String = ""
		Private myListPrintTray As String = ""
		''' <summary>
		''' Each nested object starts as a fresh instance, so Copy and Equals can call into it
		''' without a Nothing check unless a setter later stores Nothing.
		''' </summary>
		Private myReceivePrint As New Parameter.CReceivePrint
		Private myJobOffset As String = ""
		Private myControlPrintJobWhenCopying As String = ""
		Private myOutputTrayPriority As New Parameter.COutputTrayPriority
		Private myFinisherWaring As String = ""
		Private myPrintBlankPage As String = ""
		Private myBinSetting As New Parameter.CBinSetting

		' Class Property
		Public Property AutoTraySelect() As Parameter.CAutoTraySelect
			Get
				Return (myAutoTraySelect)
			End Get
			Set(ByVal Value As Parameter.CAutoTraySelect)
				myAutoTraySelect = Value
			End Set
		End Property
		Public Property TrayUnmatch() As String
			Get
				Return (myTrayUnmatch)
			End Get
			Set(ByVal Value As String)
				myTrayUnmatch = Value
			End Set
		End Property
		Public Property ListPrintTray() As String
			Get
				Return (myListPrintTray)
			End Get
			Set(ByVal Value As String)
				myListPrintTray = Value
			End Set
		End Property
		Public Property ReceivePrint() As Parameter.CReceivePrint
			Get
				Return (myReceivePrint)
			End Get
			Set(ByVal Value As Parameter.CReceivePrint)
				myReceivePrint = Value
			End Set
		End Property
		Public Property JobOffset() As String
			Get
				Return (myJobOffset)
			End Get
			Set(ByVal Value As String)
				myJobOffset = Value
			End Set
		End Property
		Public Property ControlPrintJobWhenCopying() As String
			Get
				Return (myControlPrintJobWhenCopying)
			End Get
			Set(ByVal Value As String)
				myControlPrintJobWhenCopying = Value
			End Set
		End Property
		Public Property OutputTrayPriority() As Parameter.COutputTrayPriority
			Get
				Return (myOutputTrayPriority)
			End Get
			Set(ByVal Value As Parameter.COutputTrayPriority)
				myOutputTrayPriority = Value
			End Set
		End Property
		Public Property FinisherWaring() As String
			Get
				Return (myFinisherWaring)
			End Get
			Set(ByVal Value As String)
				myFinisherWaring = Value
			End Set
		End Property
		Public Property PrintBlankPage() As String
			Get
				Return (myPrintBlankPage)
			End Get
			Set(ByVal Value As String)
				myPrintBlankPage = Value
			End Set
		End Property
		Public Property BinSetting() As Parameter.CBinSetting
			Get
				Return (myBinSetting)
			End Get
			Set(ByVal Value As Parameter.CBinSetting)
				myBinSetting = Value
			End Set
		End Property

		' Method
		Public Sub New()

		End Sub

		' Support Function
		Public Function Copy() As CCommonPaperHandling
			Dim cp As CCommonPaperHandling
			cp = New CCommonPaperHandling
			With cp
				' Nested objects come from their own Copy instead of being assigned by reference.
				' The strings are shared, which is harmless because .NET strings are immutable.
				.AutoTraySelect = Me.AutoTraySelect.Copy
				.TrayUnmatch = Me.TrayUnmatch
				.ListPrintTray = Me.ListPrintTray
				.ReceivePrint = Me.ReceivePrint.Copy
				.JobOffset = Me.JobOffset
				.ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
				.OutputTrayPriority = Me.OutputTrayPriority.Copy
				.FinisherWaring = Me.FinisherWaring
				.PrintBlankPage = Me.PrintBlankPage
				.BinSetting = Me.BinSetting.Copy
			End With
			Copy = cp
		End Function

		''' <summary>
		''' objInfo must not be Nothing, and neither may any property on this object, because the
		''' With block and each Equals call dereference them directly. Text comparisons are ordinal,
		''' so "On" and "on" differ.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
			With objInfo
				If Me.AutoTraySelect.Equals(.AutoTraySelect) = False Then
					Return (False)
				End If
				If Me.TrayUnmatch.Equals(.TrayUnmatch) = False Then
					Return (False)
				End If
				If Me.ListPrintTray.Equals(.ListPrintTray) = False Then
					Return (False)
				End If
				If Me.ReceivePrint.Equals(.ReceivePrint) = False Then
					Return (False)
				End If
				If Me.JobOffset.Equals(.JobOffset) = False Then
					Return (False)
				End If
				If Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) = False Then
					Return (False)
				End If
				If Me.OutputTrayPriority.Equals(.OutputTrayPriority) = False Then
					Return (False)
				End If
				If Me.FinisherWaring.Equals(.FinisherWaring) = False Then
					Return (False)
				End If
				If Me.PrintBlankPage.Equals(.PrintBlankPage) = False Then
					Return (False)
				End If
				' This is the last check, so reaching Return True means all ten properties
				' matched.
				If Me.BinSetting.Equals(.BinSetting) = False Then
					Return (False)
				End If
			End With
			Return (True)
		End Function

	End Class
End Namespace
