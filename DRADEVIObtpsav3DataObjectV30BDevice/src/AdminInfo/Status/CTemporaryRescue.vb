' Records eighteen string values under the unit names Tray1 to Usb, in a form XmlSerializer can
' read and write through the public properties, and does not interpret them. Copy builds a new
' instance and sets all eighteen properties from this one. Equals compares the same eighteen in
' the same order and returns False at the first difference. A new unit therefore needs a field, a
' property, a Copy line and an Equals line.
Namespace AdminInfo.Status
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Status")> _
Public Class CTemporaryRescue

#Region "Declarations"
	''' <summary>
	''' All fields start as "", which lets Equals run on a new instance or on one deserialized from
	''' XML with missing elements.
	''' </summary>
	Private myTray1 As String = ""
	Private myTray2 As String = ""
	Private myTray3 As String = ""
	Private myTray4 As String = ""
	Private myLct As String = ""
	Private myIrEdh As String = ""
	Private myManualTray As String = ""
	Private myYMCUnit As String = ""
	Private myAdf As String = ""
	Private myHdd As String = ""
	Private myPaperInputTray As String = ""
	Private myPunch As String = ""
	Private myPZFolder As String = ""
	Private myFolder As String = ""
	Private myFax As String = ""
	Private myNetwork As String = ""
	Private myParallel As String = ""
	Private myUsb As String = ""
#End Region

#Region "Properties"
	Public Property Tray1() As String
		Get
			Return myTray1
		End Get
		Set(ByVal Value As String)
			' The value is stored unchecked; assigning Nothing makes a later Equals on this object
			' throw when it reaches Tray1.
			myTray1 = Value
		End Set
	End Property

	Public Property Tray2() As String
		Get
			Return myTray2
		End Get
		Set(ByVal Value As String)
			myTray2 = Value
		End Set
	End Property

	Public Property Tray3() As String
		Get
			Return myTray3
		End Get
		Set(ByVal Value As String)
			myTray3 = Value
		End Set
	End Property

	Public Property Tray4() As String
		Get
			Return myTray4
		End Get
		Set(ByVal Value As String)
			myTray4 = Value
		End Set
	End Property

	Public Property Lct() As String
		Get
			Return myLct
		End Get
		Set(ByVal Value As String)
			myLct = Value
		End Set
	End Property

	Public Property IrEdh() As String
		Get
			Return myIrEdh
		End Get
		Set(ByVal Value As String)
			myIrEdh = Value
		End Set
	End Property

	Public Property ManualTray() As String
		Get
			Return myManualTray
		End Get
		Set(ByVal Value As String)
			myManualTray = Value
		End Set
	End Property

	Public Property YMCUnit() As String
		Get
			Return myYMCUnit
		End Get
		Set(ByVal Value As String)
			myYMCUnit = Value
		End Set
	End Property

	Public Property Adf() As String
		Get
			Return myAdf
		End Get
		Set(ByVal Value As String)
			myAdf = Value
		End Set
	End Property

	Public Property Hdd() As String
		Get
			Return myHdd
		End Get
		Set(ByVal Value As String)
			myHdd = Value
		End Set
	End Property

	Public Property PaperInputTray() As String
		Get
			Return myPaperInputTray
		End Get
		Set(ByVal Value As String)
			myPaperInputTray = Value
		End Set
	End Property

	Public Property Punch() As String
		Get
			Return myPunch
		End Get
		Set(ByVal Value As String)
			myPunch = Value
		End Set
	End Property

	Public Property PZFolder() As String
		Get
			Return myPZFolder
		End Get
		Set(ByVal Value As String)
			myPZFolder = Value
		End Set
	End Property

	Public Property Folder() As String
		Get
			Return myFolder
		End Get
		Set(ByVal Value As String)
			myFolder = Value
		End Set
	End Property

	Public Property Fax() As String
		Get
			Return myFax
		End Get
		Set(ByVal Value As String)
			myFax = Value
		End Set
	End Property

	Public Property Network() As String
		Get
			Return myNetwork
		End Get
		Set(ByVal Value As String)
			myNetwork = Value
		End Set
	End Property

	Public Property Parallel() As String
		Get
			Return myParallel
		End Get
		Set(ByVal Value As String)
			myParallel = Value
		End Set
	End Property

	Public Property Usb() As String
		Get
			Return myUsb
		End Get
		Set(ByVal Value As String)
			myUsb = Value
		End Set
	End Property


#End Region

#Region "Public Method(s)"
	Public Function Copy() As CTemporaryRescue
		Dim objInfo As New CTemporaryRescue()
		' Inside this With block only the dotted names address the new object; the bare names on
		' the right still read this object's properties, so each line copies from Me into objInfo.
		With objInfo
			.Tray1 = Tray1
			.Tray2 = Tray2
			.Tray3 = Tray3
			.Tray4 = Tray4
			.Lct = Lct
			.IrEdh = IrEdh
			.ManualTray = ManualTray
			.YMCUnit = YMCUnit
			.Adf = Adf
			.Hdd = Hdd
			.PaperInputTray = PaperInputTray
			.Punch = Punch
			.PZFolder = PZFolder
			.Folder = Folder
			.Fax = Fax
			.Network = Network
			.Parallel = Parallel
			.Usb = Usb

		End With
		Return objInfo
	End Function

	''' <summary>
	''' Declared Overloads, so Object.Equals(Object) stays available beside it, and a call whose
	''' argument is typed as Object goes there instead of to this field-by-field comparison.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CTemporaryRescue) As Boolean
		With objInfo
			' String.Equals compares ordinally and case-sensitively; a Nothing objInfo throws
			' NullReferenceException at this first access.
			If Not Me.Tray1.Equals(.Tray1) Then Return False
			If Not Me.Tray2.Equals(.Tray2) Then Return False
			If Not Me.Tray3.Equals(.Tray3) Then Return False
			If Not Me.Tray4.Equals(.Tray4) Then Return False
			If Not Me.Lct.Equals(.Lct) Then Return False
			If Not Me.IrEdh.Equals(.IrEdh) Then Return False
			If Not Me.ManualTray.Equals(.ManualTray) Then Return False
			If Not Me.YMCUnit.Equals(.YMCUnit) Then Return False
			If Not Me.Adf.Equals(.Adf) Then Return False
			If Not Me.Hdd.Equals(.Hdd) Then Return False
			If Not Me.PaperInputTray.Equals(.PaperInputTray) Then Return False
			If Not Me.Punch.Equals(.Punch) Then Return False
			If Not Me.PZFolder.Equals(.PZFolder) Then Return False
			If Not Me.Folder.Equals(.Folder) Then Return False
			If Not Me.Fax.Equals(.Fax) Then Return False
			If Not Me.Network.Equals(.Network) Then Return False
			If Not Me.Parallel.Equals(.Parallel) Then Return False
			If Not Me.Usb.Equals(.Usb) Then Return False

		End With
		Return True
	End Function
#End Region

#Region "Constructor(s)"
	''' <summary>
	''' XmlSerializer needs a public parameterless constructor; the field initializers have already
	''' set every value to "" by the time this empty body runs.
	''' </summary>
	Public Sub New()

	End Sub
#End Region
End Class
End Namespace
