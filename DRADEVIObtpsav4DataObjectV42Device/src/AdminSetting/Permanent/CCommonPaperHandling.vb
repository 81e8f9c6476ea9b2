' Groups the common paper-handling settings: six strings that start empty and four nested
' parameter objects created with the instance. Copy builds a new instance, assigning the strings
' directly and passing each nested object through its own Copy. The Equals overload compares the
' same ten values in declaration order. A value added to the class has to be added to both
' methods, or copies and comparisons will leave it out.
Namespace AdminSetting.Permanent
	Public Class CCommonPaperHandling
		''' <summary>
		''' The four nested objects are created with the instance so Copy and Equals can call into
		''' them without a guard; assigning Nothing through a setter makes those calls throw.
		''' </summary>
		Private myAutoTraySelect As New Parameter.CAutoTraySelect
		''' <summary>
		''' The string settings start as "" rather than Nothing, which Equals needs because it calls
		''' the instance Equals on each one.
		''' </summary>
		Private myTrayUnmatch As String = ""
		Private myListPrintTray As String = ""
		Private myReceivePrint As New Parameter.CReceivePrint
		Private myJobOffset As String = ""
		Private myControlPrintJobWhenCopying As String = ""
		Private myOutputTrayPriority As New Parameter.COutputTrayPriority
		Private myFinisherWaring As String = ""
		Private myPrintBlankPage As String = ""
		Private myBinSetting As New Parameter.CBinSetting

		Public Property AutoTraySelect() As Parameter.CAutoTraySelect
			Get
				Return myAutoTraySelect
			End Get
			Set(ByVal Value As Parameter.CAutoTraySelect)
				myAutoTraySelect = Value

			End Set
		End Property

		Public Property TrayUnmatch() As String
			Get
				Return myTrayUnmatch
			End Get
			Set(ByVal Value As String)
				myTrayUnmatch = Value

			End Set
		End Property

		Public Property ListPrintTray() As String
			Get
				Return myListPrintTray
			End Get
			Set(ByVal Value As String)
				myListPrintTray = Value

			End Set
		End Property

		Public Property ReceivePrint() As Parameter.CReceivePrint
			Get
				Return myReceivePrint
			End Get
			Set(ByVal Value As Parameter.CReceivePrint)
				myReceivePrint = Value

			End Set
		End Property

		Public Property JobOffset() As String
			Get
				Return myJobOffset
			End Get
			Set(ByVal Value As String)
				myJobOffset = Value

			End Set
		End Property

		Public Property ControlPrintJobWhenCopying() As String
			Get
				Return myControlPrintJobWhenCopying
			End Get
			Set(ByVal Value As String)
				myControlPrintJobWhenCopying = Value

			End Set
		End Property

		Public Property OutputTrayPriority() As Parameter.COutputTrayPriority
			Get
				Return myOutputTrayPriority
			End Get
			Set(ByVal Value As Parameter.COutputTrayPriority)
				myOutputTrayPriority = Value

			End Set
		End Property

		Public Property FinisherWaring() As String
			Get
				Return myFinisherWaring
			End Get
			Set(ByVal Value As String)
				myFinisherWaring = Value

			End Set
		End Property

		Public Property PrintBlankPage() As String
			Get
				Return myPrintBlankPage
			End Get
			Set(ByVal Value As String)
				myPrintBlankPage = Value

			End Set
		End Property

		Public Property BinSetting() As Parameter.CBinSetting
			Get
				Return myBinSetting
			End Get
			Set(ByVal Value As Parameter.CBinSetting)
				myBinSetting = Value

			End Set
		End Property

		Public Function Copy() As CCommonPaperHandling
			Dim objPaper As New CCommonPaperHandling()

			With objPaper

				' Strings are shared as references, which is enough because .NET strings are
				' immutable; the nested settings are handed to their own Copy methods.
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

			Return objPaper
		End Function

		Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean

			' Returns False at the first differing value and True only when all ten match. objInfo
			' must be non-Nothing, and each string on this side must be non-Nothing for its
			' instance Equals call; a Nothing on objInfo's side simply compares unequal.
			With objInfo

				If AutoTraySelect.Equals(.AutoTraySelect) = False Then
					Return False
				End If
				' String.Equals here is ordinal and case-sensitive, so "On" and "on" count as
				' different settings.
				If TrayUnmatch.Equals(.TrayUnmatch) = False Then
					Return False
				End If
				If ListPrintTray.Equals(.ListPrintTray) = False Then
					Return False
				End If
				If ReceivePrint.Equals(.ReceivePrint) = False Then
					Return False
				End If
				If JobOffset.Equals(.JobOffset) = False Then
					Return False
				End If
				If ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) = False Then
					Return False
				End If
				If OutputTrayPriority.Equals(.OutputTrayPriority) = False Then
					Return False
				End If
				If FinisherWaring.Equals(.FinisherWaring) = False Then
					Return False
				End If
				If PrintBlankPage.Equals(.PrintBlankPage) = False Then
					Return False
				End If
				If BinSetting.Equals(.BinSetting) = False Then
					Return False
				End If


			End With
			Return True

		End Function

	End Class

End Namespace
