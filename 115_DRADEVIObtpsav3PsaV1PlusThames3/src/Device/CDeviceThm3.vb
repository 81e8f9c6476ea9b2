' Holds one device's identity, connection data, login result and nested info objects, and exposes
' them through IDevice. Copy and Clone both go through CopyToObject. That method copies the info
' objects with their own Copy methods and assigns the plain fields. The class is XML-serializable
' under the "DataObject" namespace. The certificate is left out of serialization and is not
' copied, so IsSSL is True only on an instance whose Certificate was set directly.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Device.Info.Parameter
Imports System.Xml.Serialization

Namespace Device
<XmlType(Namespace:="DataObject")> _
Public Class CDeviceThm3
	Implements v2.DataObject.IDevice
	Private Const DEVICE_KEY As String = "DataObjectV1Plus"
	Public ProjectDeviceName As String
	Public DataInfo As CDataInfo
	Public DataInfoB01 As CDataInfo
	Public DataInfoB02 As CDataInfo
	Public ProductName As String
	Public DNSHostName As String
	Public IPAddress As String
	Public MacAddress As String
	Public ObjectID As String
	Public PortNo As String
	Public DevicePassword As String
	Public Version As String

	Public DoAuthSetting As Boolean
	Public DoAbbrSetting As Boolean

	Public ErrMesResourceNo As String
	Public ErrMesDetail As String
	Public Result As String
	Public LoginResult As Boolean

	''' <summary>
	''' Leaving the certificate out of XML means a deserialized device has Nothing here. Its IsSSL
	''' then returns False.
	''' </summary>
	<XmlIgnore()> _
	Public Certificate As System.Security.Cryptography.X509Certificates.X509Certificate

	Public IsTargetDeivce As Boolean
	Public SystemInfo As CSystemInfo
	Public StatusInfo As CStatusInfo
	Public CounterInfo As CCounterInfo

	''' <summary>
	''' Every info object is created up front, so CopyToObject and GetAbbrCount can dereference them
	''' on a new instance.
	''' </summary>
	Public Sub New()
		DataInfo = New CDataInfo()
		DataInfoB01 = New CDataInfo()
		DataInfoB02 = New CDataInfo()
		SystemInfo = New CSystemInfo()
		StatusInfo = New CStatusInfo()
		CounterInfo = New CCounterInfo()
	End Sub


	''' <summary>
	''' コピー
	''' </summary>
	Public Function Copy() As CDeviceThm3
		Dim objSendDeviceCopy As New CDeviceThm3
		' Copy creates a new instance and fills it through CopyToObject, which returns that same
		' object.
		Return Me.CopyToObject(objSendDeviceCopy)
	End Function

	''' <summary>
	''' オブジェクトのコピー
	''' </summary>
	''' <param name="objSendDeviceInfo">コピー先オブジェクト</param>
	''' <returns>コピー先オブジェクト</returns>
	Public Function CopyToObject(ByRef objSendDeviceInfo As CDeviceThm3) As CDeviceThm3

		' Strings and Booleans are assigned directly. The info objects are replaced with copies
		' from their own Copy methods, so the target ends up with separate instances. Certificate
		' is not assigned, so the target keeps whatever it already had.
		With objSendDeviceInfo
			.ProjectDeviceName = Me.ProjectDeviceName
			.DataInfo = Me.DataInfo.Copy()
			.DataInfoB01 = Me.DataInfoB01.Copy()
			.DataInfoB02 = Me.DataInfoB02.Copy()
			.ProductName = Me.ProductName
			.DNSHostName = Me.DNSHostName
			.IPAddress = Me.IPAddress
			.MacAddress = Me.MacAddress
			.ObjectID = Me.ObjectID
			.PortNo = Me.PortNo
			.DevicePassword = Me.DevicePassword
			.Version = Me.Version
			.DoAuthSetting = Me.DoAuthSetting
			.DoAbbrSetting = Me.DoAbbrSetting
			.ErrMesResourceNo = Me.ErrMesResourceNo
			.ErrMesDetail = Me.ErrMesDetail
			.Result = Me.Result
			.LoginResult = Me.LoginResult
			.IsTargetDeivce = Me.IsTargetDeivce
			' DirectCast is needed because the result of Copy is not typed as CSystemInfo. It
			' throws if that result is a different type.
			.SystemInfo = DirectCast(Me.SystemInfo.Copy(), CSystemInfo)
			.StatusInfo = DirectCast(Me.StatusInfo.Copy(), CStatusInfo)
			.CounterInfo = DirectCast(Me.CounterInfo.Copy(), CCounterInfo)
		End With
		' 複製したオブジェクトを返す.
		Return objSendDeviceInfo
	End Function

	''' <summary>
	''' SSL対応設定か返す
	''' </summary>
	''' <returns>Boolean, SSL対応可能⇒true, SSL対応不可⇒false </returns>
	Public Function IsSSL() As Boolean
		' SSL support here means only that a certificate object is present; its contents are not
		' checked.
		If Certificate Is Nothing Then
			Return False
		End If

		Return True
	End Function

	''' <summary>
	''' 短縮件数を返す
	''' </summary>
	Public Function GetAbbrCount() As Integer Implements psa.v2.DataObject.IDevice.GetAbbrCount
		' The abbreviation count comes only from the ABUDataCollection entry count of DataInfoB02.
		' DataInfo and DataInfoB01 are not included.
		Return DataInfoB02.ABUDataCollection.EntryCount
	End Function

	''' <summary>
	''' グループ件数を返す
	''' </summary>
	Public Function GetGroupAbbrCount() As Integer Implements psa.v2.DataObject.IDevice.GetGroupAbbrCount
		' Group abbreviations are always reported as zero.
		Return 0
	End Function

	''' <summary>
	''' プログラムキー件数を返す
	''' </summary>
	Public Function GetProgramKeyCount() As Integer Implements psa.v2.DataObject.IDevice.GetProgramKeyCount
		' Program keys are always reported as zero.
		Return 0
	End Function


#Region "IDevice メンバ"

	Public Function Key() As String Implements psa.v2.DataObject.IDevice.Key
		' Every instance returns the same constant key, "DataObjectV1Plus".
		Return DEVICE_KEY
	End Function

	''' <summary>
	''' 機種名 (ProductName)
	''' </summary>
	Private Property IDevice_ModelName() As String Implements psa.v2.DataObject.IDevice.ModelName
		Get
			Return ProductName
		End Get
		Set(ByVal value As String)
			ProductName = value
		End Set
	End Property

	''' <summary>
	''' ホストアドレス (IPAddress)
	''' </summary>
	Private Property IDevice_HostAddress() As String Implements psa.v2.DataObject.IDevice.HostAddress
		Get
			Return IPAddress
		End Get
		Set(ByVal value As String)
			IPAddress = value
		End Set
	End Property

	''' <summary>
	''' MACアドレス
	''' </summary>
	Private Property IDevice_MacAddress() As String Implements psa.v2.DataObject.IDevice.MacAddress
		Get
			Return MacAddress
		End Get
		Set(ByVal value As String)
			MacAddress = value
		End Set
	End Property

	''' <summary>
	''' sysObjectID (ObjectID)
	''' </summary>
	Private Property IDevice_SysObjectId() As String Implements psa.v2.DataObject.IDevice.SysObjectId
		Get
			Return ObjectID
		End Get
		Set(ByVal value As String)
			ObjectID = value
		End Set
	End Property

	''' <summary>
	''' sysName (DNSHostName)
	''' </summary>
	Private Property IDevice_SysName() As String Implements psa.v2.DataObject.IDevice.SysName
		Get
			Return DNSHostName
		End Get
		Set(ByVal value As String)
			DNSHostName = value
		End Set
	End Property

	''' <summary>
	''' ファームウェアバージョン (Version)
	''' </summary>
	Private Property IDevice_FWVersion() As String Implements psa.v2.DataObject.IDevice.FWVersion
		Get
			Return Version
		End Get
		Set(ByVal value As String)
			Version = value
		End Set
	End Property

#End Region

#Region "ICloneable メンバ"

	Public Function Clone() As Object Implements System.ICloneable.Clone
		' Clone returns the same copy as Copy, typed as Object.
		Return Copy()
	End Function

#End Region
End Class
End Namespace
