' Groups the web-service network settings into one XML-serializable object named
' WebServiceSetting: the base web service, the print and scan services, distributed scan and the
' DPWS extensions. Every member is a nested Parameter object created when the instance is built,
' so none starts out as Nothing. Copy builds a new instance and replaces each member with that
' member's own Copy. Equals reports a match only when the Equals calls of all five members agree.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network

	<XmlType(TypeName:="WebServiceSetting")> _
	Public Class CWebServiceSetting

		'WebService
		Private myWebService As New Parameter.CWebService()
		'標準プリントサービス
		Private myPrintService As New Parameter.CPrintService()
		'標準スキャンサービス
		Private myScanService As New Parameter.CScanService()
		'配付スキャンプリントサービス設定
		Private myDistributedScanSetting As New Parameter.CDistributedScanSetting
		'DPWS拡張設定
		Private myDpwsExtensionSetting As New Parameter.CDpwsExtensionSetting

		Public Property WebService() As Parameter.CWebService
			Get
				Return (myWebService)
			End Get
			Set(ByVal Value As Parameter.CWebService)
				myWebService = Value
			End Set
		End Property

		Public Property PrintService() As Parameter.CPrintService
			Get
				Return (myPrintService)
			End Get
			Set(ByVal Value As Parameter.CPrintService)
				myPrintService = Value
			End Set
		End Property

		Public Property ScanService() As Parameter.CScanService
			Get
				Return (myScanService)
			End Get
			Set(ByVal Value As Parameter.CScanService)
				myScanService = Value
			End Set
		End Property

		Public Property DistributedScanSetting() As Parameter.CDistributedScanSetting
			Get
				Return myDistributedScanSetting
			End Get
			Set(value As Parameter.CDistributedScanSetting)
				myDistributedScanSetting = value
			End Set
		End Property

		Public Property DpwsExtensionSetting() As Parameter.CDpwsExtensionSetting
			Get
				Return myDpwsExtensionSetting
			End Get
			Set(value As Parameter.CDpwsExtensionSetting)
				myDpwsExtensionSetting = value
			End Set
		End Property

		'コンストラクタ
		Public Sub New()
		End Sub

		'コピー
		Public Function Copy() As CWebServiceSetting
			Dim _obj As New CWebServiceSetting
			With _obj
				' Each sub-setting goes through its own Copy, so changes to the copy are not made
				' through references shared with this instance.
				.WebService = Me.WebService.Copy
				.PrintService = Me.PrintService.Copy
				.ScanService = Me.ScanService.Copy
				.DistributedScanSetting = Me.DistributedScanSetting.Copy
				.DpwsExtensionSetting = Me.DpwsExtensionSetting.Copy
			End With
			Return _obj
		End Function

		'比較
		Public Overloads Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean
			' A Nothing argument throws at the first member access. The checks stop at the first
			' member that differs.
			With objInfo
				If Not Me.WebService.Equals(.WebService) Then
					Return (False)
				End If
				If Not Me.PrintService.Equals(.PrintService) Then
					Return (False)
				End If
				If Not Me.ScanService.Equals(.ScanService) Then
					Return (False)
				End If
				If Not Me.DistributedScanSetting.Equals(.DistributedScanSetting) Then
					Return False
				End If
				If Not Me.DpwsExtensionSetting.Equals(.DpwsExtensionSetting) Then
					Return (False)
				End If
			End With
			Return (True)
		End Function

	End Class


End Namespace
