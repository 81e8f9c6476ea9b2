' Holds eighteen per-unit settings as plain strings: the four trays, Lct, IrEdh, ManualTray,
' YMCUnit, Adf, Hdd, PaperInputTray, Punch, PZFolder, Folder, Fax, and the network, parallel and
' USB interfaces. Nothing is parsed or validated, and values are kept exactly as set. The
' constructor, Copy and Equals each walk all eighteen fields in the same declaration order, so
' adding or removing a unit means changing all three lists as well as the property block. The
' XmlType attribute sets the XML namespace XmlSerializer uses for this type.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports System.Xml.Serialization

Namespace AdminInfo.Status
	''' <summary>
	''' 一時退避情報を格納するクラスです。
	''' </summary>
	''' <remarks>
	''' </remarks>
	<XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Status")> _
	Public Class CTemporaryRescue

#Region " 内部変数定義 "
		''' <summary>
		''' Tray1 to Tray4 are independent fields with no indexed access, so code that loops over
		''' trays must name each property.
		''' </summary>
		Private myTray1 As String
		Private myTray2 As String
		Private myTray3 As String
		Private myTray4 As String
		''' <summary>
		''' Lct, IrEdh, ManualTray and YMCUnit follow the trays; their order here matches the order
		''' in the constructor, Copy and Equals.
		''' </summary>
		Private myLct As String
		Private myIrEdh As String
		Private myManualTray As String
		Private myYMCUnit As String
		''' <summary>
		''' Adf and Hdd sit between the unit fields and PaperInputTray in every method's order.
		''' </summary>
		Private myAdf As String
		Private myHdd As String
		''' <summary>
		''' PaperInputTray is a separate field from Tray1 to Tray4 and from ManualTray; Copy and
		''' Equals treat it like any other field.
		''' </summary>
		Private myPaperInputTray As String
		Private myPunch As String
		''' <summary>
		''' PZFolder and Folder are separate values, so equal Folder strings say nothing about
		''' PZFolder, and the other way round.
		''' </summary>
		Private myPZFolder As String
		Private myFolder As String
		Private myFax As String
		''' <summary>
		''' The three interface fields close the list and are handled last by every method below.
		''' </summary>
		Private myNetwork As String
		Private myParallel As String
		Private myUsb As String
#End Region

#Region " プロパティ定義 "
		''' <summary>
		''' トレイ1を取得するか、設定します。
		''' </summary>
		''' <value>トレイ1。</value>
		''' <returns>トレイ1を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Tray1() As String
			Get
				' Getters return the stored string as is, which after construction is "" until a
				' setter runs.
				Return myTray1
			End Get
			Set(ByVal Value As String)
				' Setters accept any string, Nothing included, but Equals needs every field of the
				' instance it is called on to be non-Nothing.
				myTray1 = Value
			End Set
		End Property

		''' <summary>
		''' トレイ2を取得するか、設定します。
		''' </summary>
		''' <value>トレイ2。</value>
		''' <returns>トレイ2を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Tray2() As String
			Get
				Return myTray2
			End Get
			Set(ByVal Value As String)
				myTray2 = Value
			End Set
		End Property

		''' <summary>
		''' トレイ3を取得するか、設定します。
		''' </summary>
		''' <value>トレイ3。</value>
		''' <returns>トレイ3を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Tray3() As String
			Get
				Return myTray3
			End Get
			Set(ByVal Value As String)
				myTray3 = Value
			End Set
		End Property

		''' <summary>
		''' トレイ4を取得するか、設定します。
		''' </summary>
		''' <value>トレイ4。</value>
		''' <returns>トレイ4を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Tray4() As String
			Get
				Return myTray4
			End Get
			Set(ByVal Value As String)
				myTray4 = Value
			End Set
		End Property

		''' <summary>
		''' LCTトレイを取得するか、設定します。
		''' </summary>
		''' <value>LCTトレイ。</value>
		''' <returns>LCTトレイを返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Lct() As String
			Get
				Return myLct
			End Get
			Set(ByVal Value As String)
				myLct = Value
			End Set
		End Property

		''' <summary>
		''' IR-EDH情報を取得するか、設定します。
		''' </summary>
		''' <value>IR-EDH状態。</value>
		''' <returns>IR-EDH状態を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property IrEdh() As String
			Get
				Return myIrEdh
			End Get
			Set(ByVal Value As String)
				myIrEdh = Value
			End Set
		End Property

		''' <summary>
		''' 手差しトレイを取得するか、設定します。
		''' </summary>
		''' <value>手差しトレイ。</value>
		''' <returns>手差しトレイを返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property ManualTray() As String
			Get
				Return myManualTray
			End Get
			Set(ByVal Value As String)
				myManualTray = Value
			End Set
		End Property

		''' <summary>
		''' YMCUnit情報を取得するか、設定します。
		''' </summary>
		''' <value>YMCUnit状態。</value>
		''' <returns>YMCUnit状態を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property YMCUnit() As String
			Get
				Return myYMCUnit
			End Get
			Set(ByVal Value As String)
				myYMCUnit = Value
			End Set
		End Property

		''' <summary>
		''' ADF情報を取得するか、設定します。
		''' </summary>
		''' <value>ADF状態。</value>
		''' <returns>ADF状態を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Adf() As String
			Get
				Return myAdf
			End Get
			Set(ByVal Value As String)
				myAdf = Value
			End Set
		End Property

		''' <summary>
		''' HDD（ハードディスク）情報を取得するか、設定します。
		''' </summary>
		''' <value>HDD状態。</value>
		''' <returns>HDD（ハードディスク）状態を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Hdd() As String
			Get
				Return myHdd
			End Get
			Set(ByVal Value As String)
				myHdd = Value
			End Set
		End Property

		''' <summary>
		''' 給紙装置設定を取得するか、設定します。
		''' </summary>
		''' <value>給紙装置設定。</value>
		''' <returns>給紙装置設定を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property PaperInputTray() As String
			Get
				Return myPaperInputTray
			End Get
			Set(ByVal Value As String)
				' Stored as given, like every setter here; no check ties it to the tray fields.
				myPaperInputTray = Value
			End Set
		End Property

		''' <summary>
		''' パンチ情報を取得するか、設定します。
		''' </summary>
		''' <value>パンチ状態。</value>
		''' <returns>パンチ状態を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Punch() As String
			Get
				Return myPunch
			End Get
			Set(ByVal Value As String)
				myPunch = Value
			End Set
		End Property

		''' <summary>
		''' PZフォルダ情報を取得するか、設定します。
		''' </summary>
		''' <value>PZフォルダ状態。</value>
		''' <returns>PZフォルダ状態を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property PZFolder() As String
			Get
				Return myPZFolder
			End Get
			Set(ByVal Value As String)
				myPZFolder = Value
			End Set
		End Property

		''' <summary>
		''' フォルダ情報を取得するか、設定します。
		''' </summary>
		''' <value>フォルダ状態。</value>
		''' <returns>フォルダ状態を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Folder() As String
			Get
				Return myFolder
			End Get
			Set(ByVal Value As String)
				myFolder = Value
			End Set
		End Property

		''' <summary>
		''' ファックス情報を取得するか、設定します。
		''' </summary>
		''' <value>ファックス状態。</value>
		''' <returns>ファックス状態を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Fax() As String
			Get
				Return myFax
			End Get
			Set(ByVal Value As String)
				myFax = Value
			End Set
		End Property

		''' <summary>
		''' ネットワーク情報を取得するか、設定します。
		''' </summary>
		''' <value>ネットワーク状態。</value>
		''' <returns>ネットワーク状態を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Network() As String
			Get
				Return myNetwork
			End Get
			Set(ByVal Value As String)
				myNetwork = Value
			End Set
		End Property

		''' <summary>
		''' パラレルI/F情報を取得するか、設定します。
		''' </summary>
		''' <value>パラレルI/F状態。</value>
		''' <returns>パラレルI/F状態を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property [Parallel]() As String
			Get
				' Square brackets make Parallel an escaped identifier; callers still write
				' .Parallel, as Copy does.
				Return myParallel
			End Get
			Set(ByVal Value As String)
				myParallel = Value
			End Set
		End Property

		''' <summary>
		''' USB-I/F情報を取得するか、設定します。
		''' </summary>
		''' <value>USB-I/F状態。</value>
		''' <returns>USB-I/F状態を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Usb() As String
			Get
				Return myUsb
			End Get
			Set(ByVal Value As String)
				myUsb = Value
			End Set
		End Property
#End Region

#Region " コンストラクタ/デストラクタ "
		''' <summary>コンストラクタです。</summary>
		''' <remarks>
		''' </remarks>
		Public Sub New()
			' All eighteen fields start as "", so a fresh instance equals another fresh instance,
			' and XmlSerializer writes each value as an empty element rather than leaving it out.
			myTray1 = ""
			myTray2 = ""
			myTray3 = ""
			myTray4 = ""
			myLct = ""
			myIrEdh = ""
			myManualTray = ""
			myYMCUnit = ""
			myAdf = ""
			myHdd = ""
			myPaperInputTray = ""
			myPunch = ""
			myPZFolder = ""
			myFolder = ""
			myFax = ""
			myNetwork = ""
			myParallel = ""
			myUsb = ""
		End Sub
#End Region

#Region " パブリックメソッド "
		''' <summary>
		''' インスタンスの内容をコピーした新しいインスタンスを作成します。
		''' </summary>
		''' <returns>新しく作成されたインスタンス。</returns>
		''' <remarks>
		''' </remarks>
		Public Function Copy() As CTemporaryRescue
			' Each property is copied through its setter; strings are immutable, so the new
			' instance shares nothing a later set could change.
			Dim objInfo As New CTemporaryRescue
			With objInfo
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
			Return objInfo
		End Function

		''' <summary>
		''' 引数と現在のインスタンスが等しいかを表す値を返します。
		''' </summary>
		''' <param name="objInfo">比較する対象のインスタンス。</param>
		''' <returns>同値の場合 True、等しくない場合 False。</returns>
		''' <remarks>
		''' </remarks>
		Public Shadows Function Equals(ByVal objInfo As CTemporaryRescue) As Boolean
			' Checks run in declaration order and return False at the first mismatch, using
			' ordinal, case-sensitive String.Equals; for example, two instances differing only in
			' Usb pass seventeen checks and fail the last. objInfo must not be Nothing, nor any
			' field of this instance; a Nothing field on objInfo just fails its check. Shadows
			' hides Object.Equals by name only, so calls through an Object reference still compare
			' references.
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
			' Reached only when all eighteen fields matched; two fresh instances reach it, since
			' every field is "".
			Return True
		End Function
#End Region

	End Class

End Namespace
