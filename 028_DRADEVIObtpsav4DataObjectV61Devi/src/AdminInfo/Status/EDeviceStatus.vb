' Holds device-wide status as XML-serialized strings: printer and scanner state with detail and
' error text, system mode and lock flags, and per-part temporary-rescue values. The printer and
' scanner classes map their State string onto a nested enum and build a display string from it, so
' State drives both results. The system and temporary-rescue classes only store values. Each class
' has a Copy that assigns every property to a new instance, and a typed Equals that compares
' properties in declaration order and returns False at the first difference.
Namespace AdminInfo.Status
	''' <summary>
	''' Printer state as raw strings. StatusByEnum and GetStatusDisplayString interpret State and
	''' Detail, while ErrorCode and Description are only carried along.
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV61.Device.AdminInfo.Status")> Public Class CPrinterStatus
		''' <summary>
		''' Target type of StatusByEnum. Unknown also covers Nothing, empty and unrecognized State
		''' values.
		''' </summary>
		Public Enum EDevicePrinterStatus
			Attention
			Caution
			Error1
			Error2
			Fatal
			NotReady
			Ready
			Unknown
		End Enum
		Private myState As String = ""
		Public Property State() As String
			Get
				Return myState
			End Get
			Set(ByVal Value As String)
				myState = Value
			End Set
		End Property
		Private myDetail As String = ""
		Public Property Detail() As String
			Get
				Return myDetail
			End Get
			Set(ByVal Value As String)
				myDetail = Value
			End Set
		End Property
		Private myErrorCode As String = ""
		Public Property ErrorCode() As String
			Get
				Return myErrorCode
			End Get
			Set(ByVal Value As String)
				myErrorCode = Value
			End Set
		End Property
		Private myDescription As String = ""
		Public Property Description() As String
			Get
				Return myDescription
			End Get
			Set(ByVal Value As String)
				myDescription = Value
			End Set
		End Property
		Public Sub New()
		End Sub
		''' <summary>
		''' All four fields are immutable strings, so plain assignment gives an independent copy.
		''' </summary>
		Public Function Copy() As CPrinterStatus
			Dim objRes As New CPrinterStatus
			With objRes
				.State = Me.State
				.Detail = Me.Detail
				.ErrorCode = Me.ErrorCode
				.Description = Me.Description
			End With
			Return objRes
		End Function
		''' <summary>
		''' Compares State, Detail, ErrorCode and Description in that order with ordinal
		''' String.Equals. objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPrinterStatus) As Boolean
			With objInfo
				If Not Me.State.Equals(.State) Then
					Return False
				End If
				If Not Me.Detail.Equals(.Detail) Then
					Return False
				End If
				If Not Me.ErrorCode.Equals(.ErrorCode) Then
					Return False
				End If
				If Not Me.Description.Equals(.Description) Then
					Return False
				End If
			End With
			Return True
		End Function
		Public ReadOnly Property StatusByEnum() As EDevicePrinterStatus
			Get
				' Nothing and empty map to Unknown before Select Case runs.
				If myState Is Nothing OrElse myState.Equals("") Then
					Return EDevicePrinterStatus.Unknown
				End If
				' Only the seven listed names map to their members, for example "Error2" gives
				' Error2. Any other text falls to Case Else and gives Unknown, including "Unknown"
				' itself and "Warning".
				Select Case myState
					Case "Attention"
						Return EDevicePrinterStatus.Attention
					Case "Caution"
						Return EDevicePrinterStatus.Caution
					Case "Error1"
						Return EDevicePrinterStatus.Error1
					Case "Error2"
						Return EDevicePrinterStatus.Error2
					Case "Fatal"
						Return EDevicePrinterStatus.Fatal
					Case "NotReady"
						Return EDevicePrinterStatus.NotReady
					Case "Ready"
						Return EDevicePrinterStatus.Ready
					Case Else
						Return EDevicePrinterStatus.Unknown
				End Select
			End Get
		End Property
		Public Function GetStatusDisplayString() As String
			' Ready shows State alone. Every other state, Unknown included, appends Detail in
			' parentheses. For example, State "Error1" with Detail "Jam" gives "Error1(Jam)", and
			' an empty State and Detail give "()".
			If Me.StatusByEnum = EDevicePrinterStatus.Ready Then
				Return Me.State
			End If
			Return Me.State & "(" & Me.Detail & ")"
		End Function
	End Class
	''' <summary>
	''' The scanner counterpart of CPrinterStatus, with its own enum but the same State mapping and
	''' display rule.
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV61.Device.AdminInfo.Status")> Public Class CScannerStatus
		Public Enum EDeviceScannerStatus
			Attention
			Caution
			Error1
			Error2
			Fatal
			NotReady
			Ready
			Unknown
		End Enum
		Private myState As String = ""
		Public Property State() As String
			Get
				Return myState
			End Get
			Set(ByVal Value As String)
				myState = Value
			End Set
		End Property
		Private myDetail As String = ""
		Public Property Detail() As String
			Get
				Return myDetail
			End Get
			Set(ByVal Value As String)
				myDetail = Value
			End Set
		End Property
		Private myErrorCode As String = ""
		Public Property ErrorCode() As String
			Get
				Return myErrorCode
			End Get
			Set(ByVal Value As String)
				myErrorCode = Value
			End Set
		End Property
		Private myDescription As String = ""
		Public Property Description() As String
			Get
				Return myDescription
			End Get
			Set(ByVal Value As String)
				myDescription = Value
			End Set
		End Property
		Public Sub New()
		End Sub
		''' <summary>
		''' The four string properties are assigned one by one to a fresh instance.
		''' </summary>
		Public Function Copy() As CScannerStatus
			Dim objRes As New CScannerStatus
			With objRes
				.State = Me.State
				.Detail = Me.Detail
				.ErrorCode = Me.ErrorCode
				.Description = Me.Description
			End With
			Return objRes
		End Function
		''' <summary>
		''' Compares the four strings in the same order as the printer class. objInfo must not be
		''' Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CScannerStatus) As Boolean
			With objInfo
				If Not Me.State.Equals(.State) Then
					Return False
				End If
				If Not Me.Detail.Equals(.Detail) Then
					Return False
				End If
				If Not Me.ErrorCode.Equals(.ErrorCode) Then
					Return False
				End If
				If Not Me.Description.Equals(.Description) Then
					Return False
				End If
			End With
			Return True
		End Function
		Public ReadOnly Property StatusByEnum() As EDeviceScannerStatus
			Get
				' Nothing or empty State short-circuits to Unknown, and OrElse keeps Equals from
				' being called on Nothing.
				If myState Is Nothing OrElse myState.Equals("") Then
					Return EDeviceScannerStatus.Unknown
				End If
				' Maps the same seven names as the printer version, with every other value giving
				' Unknown.
				Select Case myState
					Case "Attention"
						Return EDeviceScannerStatus.Attention
					Case "Caution"
						Return EDeviceScannerStatus.Caution
					Case "Error1"
						Return EDeviceScannerStatus.Error1
					Case "Error2"
						Return EDeviceScannerStatus.Error2
					Case "Fatal"
						Return EDeviceScannerStatus.Fatal
					Case "NotReady"
						Return EDeviceScannerStatus.NotReady
					Case "Ready"
						Return EDeviceScannerStatus.Ready
					Case Else
						Return EDeviceScannerStatus.Unknown
				End Select
			End Get
		End Property
		''' <summary>
		''' Only Ready omits the parenthesized Detail, so an unrecognized State such as "Busy" with
		''' empty Detail gives "Busy()".
		''' </summary>
		Public Function GetStatusDisplayString() As String
			If Me.StatusByEnum = EDeviceScannerStatus.Ready Then
				Return Me.State
			End If
			Return Me.State & "(" & Me.Detail & ")"
		End Function
	End Class
	''' <summary>
	''' Device-wide mode and lock flags kept as uninterpreted strings. Nothing in this class parses
	''' them.
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV61.Device.AdminInfo.Status")> Public Class CSystemStatus
		Private myServiceMode As String = ""
		Public Property ServiceMode() As String
			Get
				Return myServiceMode
			End Get
			Set(ByVal Value As String)
				myServiceMode = Value
			End Set
		End Property
		Private myAdminMode As String = ""
		Public Property AdminMode() As String
			Get
				Return myAdminMode
			End Get
			Set(ByVal Value As String)
				myAdminMode = Value
			End Set
		End Property
		Private myDeviceLock As String = ""
		Public Property DeviceLock() As String
			Get
				Return myDeviceLock
			End Get
			Set(ByVal Value As String)
				myDeviceLock = Value
			End Set
		End Property
		Private myTwainLock As String = ""
		Public Property TwainLock() As String
			Get
				Return myTwainLock
			End Get
			Set(ByVal Value As String)
				myTwainLock = Value
			End Set
		End Property
		Private myProgramUpdate As String = ""
		Public Property ProgramUpdate() As String
			Get
				Return myProgramUpdate
			End Get
			Set(ByVal Value As String)
				myProgramUpdate = Value
			End Set
		End Property
		Private myInterrupt As String = ""
		Public Property Interrupt() As String
			Get
				Return myInterrupt
			End Get
			Set(ByVal Value As String)
				myInterrupt = Value
			End Set
		End Property
		Public Sub New()
		End Sub
		''' <summary>
		''' Copies all six properties to a fresh instance.
		''' </summary>
		Public Function Copy() As CSystemStatus
			Dim objRes As New CSystemStatus
			With objRes
				.ServiceMode = Me.ServiceMode
				.AdminMode = Me.AdminMode
				.DeviceLock = Me.DeviceLock
				.TwainLock = Me.TwainLock
				.ProgramUpdate = Me.ProgramUpdate
				.Interrupt = Me.Interrupt
			End With
			Return objRes
		End Function
		''' <summary>
		''' Compares the six properties in declaration order with ordinal String.Equals, so "True"
		''' and "true" count as different. objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CSystemStatus) As Boolean
			With objInfo
				If Not Me.ServiceMode.Equals(.ServiceMode) Then
					Return False
				End If
				If Not Me.AdminMode.Equals(.AdminMode) Then
					Return False
				End If
				If Not Me.DeviceLock.Equals(.DeviceLock) Then
					Return False
				End If
				If Not Me.TwainLock.Equals(.TwainLock) Then
					Return False
				End If
				If Not Me.ProgramUpdate.Equals(.ProgramUpdate) Then
					Return False
				End If
				If Not Me.Interrupt.Equals(.Interrupt) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
	''' <summary>
	''' One temporary-rescue string per device part, from paper trays through communication
	''' interfaces. The class only stores, copies and compares them.
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV61.Device.AdminInfo.Status")> Public Class CTemporaryRescue
		Private myTray1 As String = ""
		Public Property Tray1() As String
			Get
				Return myTray1
			End Get
			Set(ByVal Value As String)
				myTray1 = Value
			End Set
		End Property
		Private myTray2 As String = ""
		Public Property Tray2() As String
			Get
				Return myTray2
			End Get
			Set(ByVal Value As String)
				myTray2 = Value
			End Set
		End Property
		Private myTray3 As String = ""
		Public Property Tray3() As String
			Get
				Return myTray3
			End Get
			Set(ByVal Value As String)
				myTray3 = Value
			End Set
		End Property
		Private myTray4 As String = ""
		Public Property Tray4() As String
			Get
				Return myTray4
			End Get
			Set(ByVal Value As String)
				myTray4 = Value
			End Set
		End Property
		Private myLct As String = ""
		Public Property Lct() As String
			Get
				Return myLct
			End Get
			Set(ByVal Value As String)
				myLct = Value
			End Set
		End Property
		Private myIrEdh As String = ""
		Public Property IrEdh() As String
			Get
				Return myIrEdh
			End Get
			Set(ByVal Value As String)
				myIrEdh = Value
			End Set
		End Property
		Private myManualTray As String = ""
		Public Property ManualTray() As String
			Get
				Return myManualTray
			End Get
			Set(ByVal Value As String)
				myManualTray = Value
			End Set
		End Property
		Private myYMCUnit As String = ""
		Public Property YMCUnit() As String
			Get
				Return myYMCUnit
			End Get
			Set(ByVal Value As String)
				myYMCUnit = Value
			End Set
		End Property
		Private myAdf As String = ""
		Public Property Adf() As String
			Get
				Return myAdf
			End Get
			Set(ByVal Value As String)
				myAdf = Value
			End Set
		End Property
		Private myHdd As String = ""
		Public Property Hdd() As String
			Get
				Return myHdd
			End Get
			Set(ByVal Value As String)
				myHdd = Value
			End Set
		End Property
		Private myPaperInputTray As String = ""
		Public Property PaperInputTray() As String
			Get
				Return myPaperInputTray
			End Get
			Set(ByVal Value As String)
				myPaperInputTray = Value
			End Set
		End Property
		Private myPunch As String = ""
		Public Property Punch() As String
			Get
				Return myPunch
			End Get
			Set(ByVal Value As String)
				myPunch = Value
			End Set
		End Property
		Private myPZFolder As String = ""
		Public Property PZFolder() As String
			Get
				Return myPZFolder
			End Get
			Set(ByVal Value As String)
				myPZFolder = Value
			End Set
		End Property
		Private myFolder As String = ""
		Public Property Folder() As String
			Get
				Return myFolder
			End Get
			Set(ByVal Value As String)
				myFolder = Value
			End Set
		End Property
		Private myFax As String = ""
		Public Property Fax() As String
			Get
				Return myFax
			End Get
			Set(ByVal Value As String)
				myFax = Value
			End Set
		End Property
		Private myNetwork As String = ""
		Public Property Network() As String
			Get
				Return myNetwork
			End Get
			Set(ByVal Value As String)
				myNetwork = Value
			End Set
		End Property
		Private myParallel As String = ""
		Public Property Parallel() As String
			Get
				Return myParallel
			End Get
			Set(ByVal Value As String)
				myParallel = Value
			End Set
		End Property
		Private myUsb As String = ""
		Public Property Usb() As String
			Get
				Return myUsb
			End Get
			Set(ByVal Value As String)
				myUsb = Value
			End Set
		End Property
		Public Sub New()
		End Sub
		''' <summary>
		''' Assigns each of the 18 properties. A property added to the class must also be added here
		''' and in Equals, or copies and comparisons ignore it.
		''' </summary>
		Public Function Copy() As CTemporaryRescue
			Dim objRes As New CTemporaryRescue
			With objRes
				.Tray1 = Me.Tray1
				.Tray2 = Me.Tray2
				.Tray3 = Me.Tray3
				.Tray4 = Me.Tray4
				.Lct = Me.Lct
				.IrEdh = Me.IrEdh
				.ManualTray = Me.ManualTray
				.YMCUnit = Me.YMCUnit
				.Adf = Me.Adf
                .Hdd = Me.Hdd
                .PaperInputTray = Me.PaperInputTray
				.Punch = Me.Punch
				.PZFolder = Me.PZFolder
				.Folder = Me.Folder
				.Fax = Me.Fax
                .Network = Me.Network
                .Parallel = Me.Parallel
                .Usb = Me.Usb
            End With
			Return objRes
		End Function
		''' <summary>
		''' Checks the same 18 properties in the same order as Copy and returns False at the first
		''' ordinal mismatch. objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CTemporaryRescue) As Boolean
			With objInfo
				If Not Me.Tray1.Equals(.Tray1) Then
					Return False
				End If
				If Not Me.Tray2.Equals(.Tray2) Then
					Return False
				End If
				If Not Me.Tray3.Equals(.Tray3) Then
					Return False
				End If
				If Not Me.Tray4.Equals(.Tray4) Then
					Return False
				End If
				If Not Me.Lct.Equals(.Lct) Then
					Return False
				End If
				If Not Me.IrEdh.Equals(.IrEdh) Then
					Return False
				End If
				If Not Me.ManualTray.Equals(.ManualTray) Then
					Return False
                End If
                If Not Me.YMCUnit.Equals(.YMCUnit) Then
                    Return False
                End If
                If Not Me.Adf.Equals(.Adf) Then
					Return False
                End If
                If Not Me.Hdd.Equals(.Hdd) Then
                    Return False
                End If
                If Not Me.PaperInputTray.Equals(.PaperInputTray) Then
                    Return False
                End If
                If Not Me.Punch.Equals(.Punch) Then
                    Return False
                End If
                If Not Me.PZFolder.Equals(.PZFolder) Then
                    Return False
                End If
                If Not Me.Folder.Equals(.Folder) Then
                    Return False
                End If
                If Not Me.Fax.Equals(.Fax) Then
					Return False
                End If
                If Not Me.Network.Equals(.Network) Then
                    Return False
                End If
                If Not Me.Parallel.Equals(.Parallel) Then
                    Return False
                End If
                If Not Me.Usb.Equals(.Usb) Then
                    Return False
                End If
            End With
			Return True
		End Function
	End Class
End Namespace
