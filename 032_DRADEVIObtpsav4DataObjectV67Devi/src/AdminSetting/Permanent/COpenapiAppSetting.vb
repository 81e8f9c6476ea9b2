' Holds OpenAPI application settings as an application list and an application group list. The
' application list is created with its field, and the constructor adds one default application
' entry to it and then creates the group list, so both members exist before Copy or Equals reaches
' them. Copy starts from a new instance, which runs that constructor, and then replaces both lists
' with copies from each list's own Copy. The default entry added by the constructor therefore does
' not carry into the result. Equals compares the application list and then the group list,
' stopping at the first mismatch.
Namespace AdminSetting.Permanent
	''' <summary>
	''' OpenAPIアプリケーション設定クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class COpenapiAppSetting
		''' <summary>
		''' OpenAPIアプリケーションリストオブジェクト
		''' </summary>
		''' <remarks>vv65 2008/11/14</remarks>
		Private myOpenapiAppList As New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.COpenapiAppList

		''' <summary>
		''' OpenAPIアプリケーションリストアクセッサー
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>vv65 2008/11/14</remarks>
		Public Property OpenapiAppList() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.COpenapiAppList
			Get
				Return Me.myOpenapiAppList
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.COpenapiAppList)
				Me.myOpenapiAppList = Value
			End Set
		End Property

		''' <summary>
		''' OpenAPIグループリストオブジェクト
		''' </summary>
		''' <remarks>vv65 2008/11/14</remarks>
		Private myOpenapiAppGroupList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.COpenapiAppGroupList

		''' <summary>
		''' OpenAPIグループリストアクセッサー
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>vv65</remarks>
		Public Property OpenapiAppGroupList() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.COpenapiAppGroupList
			Get
				Return Me.myOpenapiAppGroupList
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.COpenapiAppGroupList)
				Me.myOpenapiAppGroupList = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			MyBase.New()

			'vv65
			Dim dtOpenapiApp As New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COpenapiApp

			' A newly built setting carries this default application entry; a later assignment to
			' OpenapiAppList replaces the whole list along with it.
			Me.myOpenapiAppList.Add(dtOpenapiApp)
			'vv65

			Me.myOpenapiAppGroupList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.COpenapiAppGroupList
		End Sub

		''' <summary>
		''' ディープコピー
		''' </summary>
		''' <remarks></remarks>
		Public Function Copy() As COpenapiAppSetting
			Dim cInstance As New COpenapiAppSetting
			With cInstance
				.OpenapiAppList = Me.OpenapiAppList.Copy()				'vv65 2008/11/14
				.OpenapiAppGroupList = Me.OpenapiAppGroupList.Copy()	'vv65
			End With
			Return cInstance
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean
			' objInfo and both of this object's lists must not be Nothing, since each is
			' dereferenced without a check.
			With objInfo
				If (Me.OpenapiAppList.Equals(.OpenapiAppList) = False) Then Return False			'vv65 2008/11/14
				If (Me.OpenapiAppGroupList.Equals(.OpenapiAppGroupList) = False) Then Return False	 'vv65
			End With
			Return True
		End Function

	End Class
End Namespace
