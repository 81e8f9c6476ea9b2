' Holds a device's fax settings: one display setting and four line settings of the same type. Copy
' builds a new object and replaces every member with that member's own Copy. Equals compares the
' same five members in the same order and stops at the first that differs. All five fields start
' as new instances, so both methods assume none has been set to Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent

Namespace AdminSetting

''' <summary>
''' FAX関連設定情報
''' </summary>
''' <remarks></remarks>
Public Class CDeviceFaxSetting

#Region "プロパティ"
	Private myDisplaySetting As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxDisplaySetting
	''' <summary>
	''' Line1 to Line4 are separate instances compared only with the same-numbered line, so swapping
	''' two lines' settings makes Equals return False.
	''' </summary>
	Private myLine1 As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxLineSetting
	Private myLine2 As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxLineSetting
	Private myLine3 As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxLineSetting
	Private myLine4 As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxLineSetting

	Public Property DisplaySetting() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxDisplaySetting
		Get
			Return Me.myDisplaySetting
		End Get
		Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxDisplaySetting)
			Me.myDisplaySetting = value
		End Set
	End Property

	Public Property Line1() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxLineSetting
		Get
			Return Me.myLine1
		End Get
		Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxLineSetting)
			Me.myLine1 = value
		End Set
	End Property

	Public Property Line2() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxLineSetting
		Get
			Return Me.myLine2
		End Get
		Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxLineSetting)
			Me.myLine2 = value
		End Set
	End Property

	Public Property Line3() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxLineSetting
		Get
			Return Me.myLine3
		End Get
		Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxLineSetting)
			Me.myLine3 = value
		End Set
	End Property

	Public Property Line4() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxLineSetting
		Get
			Return Me.myLine4
		End Get
		Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFaxLineSetting)
			Me.myLine4 = value
		End Set
	End Property

#End Region

	''' <summary>
	''' コンストラクタ
	''' </summary>
	''' <remarks></remarks>
	Sub New()
	End Sub

	''' <summary>
	''' その時点で生成されたオブジェクトを返す
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function Copy() As CDeviceFaxSetting
		' The fresh members from the field initializers are each replaced below, so a member left
		' out here would keep a blank default in the copy.
		Dim objNew As New CDeviceFaxSetting
		With objNew
			.DisplaySetting = Me.DisplaySetting.Copy
			.Line1 = Me.Line1.Copy
			.Line2 = Me.Line2.Copy
			.Line3 = Me.Line3.Copy
			.Line4 = Me.Line4.Copy
		End With
		Return objNew
	End Function

	''' <summary>
	''' 各項目が同じ内容であるか判定
	''' </summary>
	''' <param name="objInfo"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
		' objInfo must not be Nothing, because DisplaySetting is read from it before any check.
		With objInfo
			If Not Me.DisplaySetting.Equals(.DisplaySetting) Then
				Return False
			End If
			If Not Me.Line1.Equals(.Line1) Then
				Return False
			End If
			If Not Me.Line2.Equals(.Line2) Then
				Return False
			End If
			If Not Me.Line3.Equals(.Line3) Then
				Return False
			End If
			If Not Me.Line4.Equals(.Line4) Then
				Return False
			End If
		End With
		Return True
	End Function
End Class
End Namespace
