Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' 置換している為、拡張性を考えるとまずい。
	''' </summary>
	''' <remarks></remarks>
	<XmlTypeAttribute(TypeName:="Ipp")> _
	Public Class CIpp
		''' <summary>
		''' プリンター上場アドレスの最大
		''' </summary>
		''' <remarks></remarks>
		Public Const PrinterUriList_MAX As Integer = 6
		''' <summary>
		''' 操作リストの最大
		''' </summary>
		''' <remarks></remarks>
		Public Const OperationList_MAX As Integer = 6
		''' <summary>
		''' セキュリティー設定
		''' </summary>
		''' <remarks></remarks>
		''' <summary>
		''' SSLなし
		''' </summary>
		''' <remarks></remarks>
		Public Const SSL_OFF As String = "Off"
		''' <summary>
		''' SSLあり（暗号通信のみ)
		''' </summary>
		''' <remarks></remarks>
		Public Const SSL_ONLY As String = "SslOnly"
		''' <summary>
		''' SSLあり（暗号通信/非暗号通信)
		''' </summary>
		''' <remarks></remarks>
		Public Const SSL_BOTH As String = "SslBoth"

		''' <summary>
		''' オプションを有効にするかどうか
		''' </summary>
		''' <remarks></remarks>
		Private myEnable As String = CStr(False)
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		''' <summary>
		''' プリンター名の設定
		''' </summary>
		''' <remarks></remarks>
		Private myPrinterName As String = ""
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PrinterName() As String
			Get
				Return myPrinterName
			End Get
			Set(ByVal Value As String)
				myPrinterName = Value
			End Set
		End Property
		''' <summary>
		''' ロケーションの設定
		''' </summary>
		''' <remarks></remarks>
		Private myLocation As String = ""
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Location() As String
			Get
				Return myLocation
			End Get
			Set(ByVal Value As String)
				myLocation = Value
			End Set
		End Property
		''' <summary>
		''' 情報の設定
		''' </summary>
		''' <remarks></remarks>
		Private myInfo As String = ""
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Info() As String
			Get
				Return myInfo
			End Get
			Set(ByVal Value As String)
				myInfo = Value
			End Set
		End Property
		''' <summary>
		''' ジョブ受付状態の設定
		''' </summary>
		''' <remarks></remarks>
		Private myAcceptingJob As String = False
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AcceptingJob() As String
			Get
				' The field starts as the Boolean False converted to text, which is "False".
				Return myAcceptingJob
			End Get
			Set(ByVal Value As String)
				myAcceptingJob = Value
			End Set
		End Property

		''' <summary>
		''' IPP Authenticationの設定
		''' </summary>
		''' <remarks></remarks>
		Private myIppAuthentication As New CIppAuthentication
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property IppAuthentication() As CIppAuthentication
			Get
				Return myIppAuthentication
			End Get
			Set(ByVal Value As CIppAuthentication)
				myIppAuthentication = Value
			End Set
		End Property
		''' <summary>
		''' プリンター上場アドレスリスト
		''' </summary>
		''' <remarks></remarks>
		Private myPrinterUriList As New CPrinterUriList
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PrinterUriList() As CPrinterUriList
			Get
				Return myPrinterUriList
			End Get
			Set(ByVal Value As CPrinterUriList)
				myPrinterUriList = Value
			End Set
		End Property
		''' <summary>
		''' 操作リスト
		''' </summary>
		''' <remarks></remarks>
		Private myOperationList As New COperationList
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property OperationList() As COperationList
			Get
				Return myOperationList
			End Get
			Set(ByVal Value As COperationList)
				myOperationList = Value
			End Set
		End Property
		' Securityは不要（IppAuthentication参照）


		''' <summary>
		''' SSL設定(SSL_OFF、SSL_ONLY、SSL_BOTH)
		''' </summary>
		''' <remarks></remarks>
		Private myIppSslSetting As String = SSL_ONLY
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property IppSslSetting() As String
			Get
				Return myIppSslSetting
			End Get
			Set(ByVal Value As String)
				' The setter does not enforce SSL_OFF, SSL_ONLY or SSL_BOTH. The default is
				' SSL_ONLY.
				myIppSslSetting = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()

		End Sub

		''' <summary>
		''' すべての情報をコピーした新しいインスタンス生成し
		''' その参照を返す
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CIpp
			' IppAuthentication, PrinterUriList and OperationList are rebuilt through their own
			' Copy, and the strings are shared. PrinterUriList_MAX and OperationList_MAX are not
			' applied here, so a copy keeps whatever entry count the source holds.
			Dim objCopyInfo As New CIpp
			With objCopyInfo
				.Enable = Me.Enable
				.PrinterName = Me.PrinterName
				.Location = Me.Location
				.Info = Me.Info
				.AcceptingJob = Me.AcceptingJob
				.IppAuthentication = Me.IppAuthentication.Copy
				.PrinterUriList = Me.PrinterUriList.Copy
				.OperationList = Me.OperationList.Copy
				.IppSslSetting = Me.IppSslSetting
			End With
			Return objCopyInfo
		End Function

		''' <summary>
		''' 比較を行ない、等しければTrueを返す
		''' </summary>
		''' <param name="objInfo">比較対象のインスタンス</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CIpp) As Boolean
			' The comparison is ordinal and case-sensitive, and returns at the first differing
			' field. A Nothing argument or a Nothing nested object throws NullReferenceException.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.PrinterName.Equals(.PrinterName) = False Then Return False
				If Me.Location.Equals(.Location) = False Then Return False
				If Me.Info.Equals(.Info) = False Then Return False
				If Me.AcceptingJob.Equals(.AcceptingJob) = False Then Return False
				If Me.IppAuthentication.Equals(.IppAuthentication) = False Then Return False
				If Me.PrinterUriList.Equals(.PrinterUriList) = False Then Return False
				If Me.OperationList.Equals(.OperationList) = False Then Return False
				If Me.IppSslSetting.Equals(.IppSslSetting) = False Then Return False
			End With
			Return True
		End Function

		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsEnable() As Boolean
			Get
				' Reading converts the stored text to Boolean, so it must be "True", "False" or
				' numeric, or the read throws InvalidCastException. Setting writes "True" or
				' "False". Only Enable reaches the XML.
				Return myEnable
			End Get
			Set(ByVal value As Boolean)
				myEnable = value
			End Set
		End Property

		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsAcceptingJob() As Boolean
			Get
				' AcceptingJob must hold "True", "False" or numeric text for this read to succeed.
				' The setter writes "True" or "False", and only AcceptingJob is serialized.
				Return myAcceptingJob
			End Get
			Set(ByVal value As Boolean)
				myAcceptingJob = value
			End Set
		End Property
	End Class
End Namespace
