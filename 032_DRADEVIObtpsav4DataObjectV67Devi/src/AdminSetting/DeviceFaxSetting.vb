Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent

Namespace AdminSetting
	''' <summary>
	''' Class DeviceFaxSetting for Fax settings
	''' </summary>
	Public Class CDeviceFaxSetting
		''' <summary>
		''' Display Setting
		''' </summary>
		Private myDisplaySetting As CFaxDisplaySetting
		Public Property DisplaySetting() As CFaxDisplaySetting
			Get
				Return myDisplaySetting
			End Get
			Set(ByVal value As CFaxDisplaySetting)
				myDisplaySetting = value
			End Set
		End Property
		''' <summary>
		''' Fax Line 1 Setting
		''' </summary>
		Private myLine1 As CFaxLineSetting
		Public Property Line1() As CFaxLineSetting
			Get
				Return myLine1
			End Get
			Set(ByVal value As CFaxLineSetting)
				myLine1 = value
			End Set
		End Property
		''' <summary>
		''' Fax Line 2 Setting
		''' </summary>
		Private myLine2 As CFaxLineSetting
		Public Property Line2() As CFaxLineSetting
			Get
				Return myLine2
			End Get
			Set(ByVal value As CFaxLineSetting)
				myLine2 = value
			End Set
		End Property
		''' <summary>
		''' Fax Line 3 Setting
		''' </summary>
		Private myLine3 As CFaxLineSetting
		Public Property Line3() As CFaxLineSetting
			Get
				Return myLine3
			End Get
			Set(ByVal value As CFaxLineSetting)
				myLine3 = value
			End Set
		End Property
		''' <summary>
		''' Fax Line 4 Setting
		''' </summary>
		Private myLine4 As CFaxLineSetting
		Public Property Line4() As CFaxLineSetting
			Get
				Return myLine4
			End Get
			Set(ByVal value As CFaxLineSetting)
				myLine4 = value
			End Set
		End Property
		''' <summary>
		''' Create instance
		''' </summary>
		Public Sub New()
			' All five members start non-null so Copy and Equals can call through them. Setting
			' any of them to Nothing makes those methods throw.
			Me.myDisplaySetting = New CFaxDisplaySetting()
			Me.myLine1 = New CFaxLineSetting()
			Me.myLine2 = New CFaxLineSetting()
			Me.myLine3 = New CFaxLineSetting()
			Me.myLine4 = New CFaxLineSetting()
		End Sub
		''' <summary>
		''' Copy
		''' Purpose:             Copy value to new object
		''' Return value:        New object 
		''' </summary>
		Public Function Copy() As CDeviceFaxSetting
			' Each line is copied from the line with the same number, so the line slots keep their
			' order in the copy.
			Dim _newObj As CDeviceFaxSetting = New CDeviceFaxSetting()
			With _newObj
				.DisplaySetting = Me.DisplaySetting.Copy()
				.Line1 = Me.Line1.Copy()
				.Line2 = Me.Line2.Copy()
				.Line3 = Me.Line3.Copy()
				.Line4 = Me.Line4.Copy()
			End With
			Return _newObj
		End Function
		''' <summary>
		'''  Equals compares all member values between 2 DeviceFaxSetting instances
		''' </summary>
		Public Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
			' Lines are compared by slot: two settings holding the same line values in different
			' slots are unequal. A Nothing argument throws.
			With objInfo
				If Not Me.DisplaySetting.Equals(.DisplaySetting) Then Return False
				If Not Me.Line1.Equals(.Line1) Then Return False
				If Not Me.Line2.Equals(.Line2) Then Return False
				If Not Me.Line3.Equals(.Line3) Then Return False
				If Not Me.Line4.Equals(.Line4) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
