' Holds three parameter collections for a controller as one XML-serializable unit: controller
' details, report print entries and PDL info. Copy builds a new instance and fills each slot from
' that collection's own Copy. Equals checks the same three collections in the same order and stops
' at the first one that differs.
Namespace AdminSetting.DetailInfo

	'========================================================
	'  クラス名   : CControllerInfList
	'  概要       : コントローラー情報クラス
	'========================================================
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo")> Public Class CControllerInfList

		'========================================================
		'  プロパティ
		'========================================================
#Region "プロパティ"
		''' <summary>
		''' Each collection field starts as a new, empty instance, so a freshly built object can be
		''' copied or compared without null checks. If a setter is given Nothing, both Copy and
		''' Equals throw NullReferenceException.
		''' </summary>
		Private myControllerDetailList As New DetailInfo.Parameter.CControllerDetailCollection
		Public Property ControllerDetailList() As DetailInfo.Parameter.CControllerDetailCollection
			Get
				Return myControllerDetailList
			End Get
			Set(ByVal value As DetailInfo.Parameter.CControllerDetailCollection)
				myControllerDetailList = value
			End Set
		End Property

		' レポート印刷
		Private myReportPrintList As New DetailInfo.Parameter.CReportPrintCollection
		Public Property ReportPrintList() As DetailInfo.Parameter.CReportPrintCollection
			Get
				Return myReportPrintList
			End Get
			Set(ByVal value As DetailInfo.Parameter.CReportPrintCollection)
				myReportPrintList = value
			End Set
		End Property

		' PDL情報
		Private myPdlInfoList As New DetailInfo.Parameter.CPdlInfoCollection
		Public Property PdlInfoList() As DetailInfo.Parameter.CPdlInfoCollection
			Get
				Return myPdlInfoList
			End Get
			Set(ByVal value As DetailInfo.Parameter.CPdlInfoCollection)
				myPdlInfoList = value
			End Set
		End Property

#End Region

		'========================================================
		'  Function:    Copy
		'  Description: 自身のコピーを生成する
		'  Parameter:   
		'  Return:      
		'  Note:        
		'========================================================
		Public Function Copy() As CControllerInfList
			'Memberwiseがコピーできないので、初期化時にコピー処理を記述する
			Dim objInfo As New CControllerInfList()
			' Each collection goes through its own Copy instead of reference assignment, so the
			' clone's slots are not the same references as this object's.
			objInfo.ControllerDetailList = Me.ControllerDetailList.Copy
			objInfo.ReportPrintList = Me.ReportPrintList.Copy
			objInfo.PdlInfoList = Me.PdlInfoList.Copy
			Return objInfo
		End Function

		'========================================================
		'  Function:    Equals
		'  Description: 相手と内容が等しいかチェックする
		'  Parameter:   objInfo As CControllerInfList 相手先のコントローラー情報
		'  Return:      True：等しい False：異なる
		'  Note:        
		'========================================================
		Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
			' A Nothing argument throws at the first member access. This method overloads rather
			' than overrides Object.Equals, so it runs only when the argument's static type is
			' CControllerInfList.
			With objInfo
				If Me.ControllerDetailList.Equals(.ControllerDetailList) = False Then
					Return False
				End If

				If Me.ReportPrintList.Equals(.ReportPrintList) = False Then
					Return False
				End If

				If Me.PdlInfoList.Equals(.PdlInfoList) = False Then
					Return False
				End If

			End With

			Return True

		End Function
	End Class
End Namespace
