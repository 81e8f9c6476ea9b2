' Holds one fax display setting and four line settings as a single unit, each kept in its own
' field behind a read-write property. The constructor fills all five fields, Copy builds a new
' instance from each member's own Copy, and Equals checks the same five members in the same order
' with each member's own Equals. Both methods need every field to be non-Nothing, which holds
' after construction unless a setter later assigns Nothing.
Namespace AdminSetting
	''' <summary>
	''' Data object for device fax setting
	''' </summary>
	Public Class CDeviceFaxSetting
#Region "Declarations"
		''' <summary> Field </summary>
		Private myDisplaySetting As DataObjectV65.Device.AdminSetting.Permanent.CFaxDisplaySetting
		''' <summary> Field </summary>
		Private myLine1 As DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting
		''' <summary> Field </summary>
		Private myLine2 As DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting
		''' <summary> Field </summary>
		Private myLine3 As DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting
		''' <summary> Field </summary>
		Private myLine4 As DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting
#End Region

#Region "Constructor"
		''' <summary> Constructor </summary>
		Public Sub New()

			' Every member starts as its own fresh instance, so Copy and Equals can call into each
			' one without a Nothing check.
			Me.myDisplaySetting = New DataObjectV65.Device.AdminSetting.Permanent.CFaxDisplaySetting
			Me.myLine1 = New DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting
			Me.myLine2 = New DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting
			Me.myLine3 = New DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting
			Me.myLine4 = New DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting

		End Sub
#End Region

#Region "Public Copy method"
		''' <summary> copy instance to destination instance </summary>
		''' <returns></returns>
		Public Function Copy() As CDeviceFaxSetting

			' The members made by the new instance's constructor are replaced by the results of
			' this instance's member Copy calls; a member set to Nothing here raises
			' NullReferenceException.
			Dim result As New CDeviceFaxSetting
			With result
				.DisplaySetting = Me.DisplaySetting.Copy
				.Line1 = Me.Line1.Copy
				.Line2 = Me.Line2.Copy
				.Line3 = Me.Line3.Copy
				.Line4 = Me.Line4.Copy
			End With
			Copy = result

		End Function
#End Region

#Region "Public Equals method"
		''' <summary> value compare </summary>
		''' <returns>True = Equal, False = Not equal</returns>
		Public Shadows Function Equals(ByVal objInfo As DataObjectV65.Device.AdminSetting.CDeviceFaxSetting) As Boolean

			' Members are compared in declaration order, and the first mismatch returns False
			' without checking the rest; an objInfo of Nothing raises NullReferenceException on
			' the first member access instead of returning False.
			With objInfo
				If Me.DisplaySetting.Equals(.DisplaySetting) = False Then Return False
				If Me.Line1.Equals(.Line1) = False Then Return False
				If Me.Line2.Equals(.Line2) = False Then Return False
				If Me.Line3.Equals(.Line3) = False Then Return False
				If Me.Line4.Equals(.Line4) = False Then Return False
			End With

			' Because this method uses Shadows rather than Overrides, a call made through an
			' Object reference goes to Object.Equals and never reaches this member-by-member
			' comparison.
			Return True

		End Function
#End Region

#Region "Public Properties"
		''' <summary>
		''' Fax display setting
		''' </summary>
		Public Property DisplaySetting() As DataObjectV65.Device.AdminSetting.Permanent.CFaxDisplaySetting
			Get
				Return Me.myDisplaySetting
			End Get
			Set(ByVal value As DataObjectV65.Device.AdminSetting.Permanent.CFaxDisplaySetting)
				' Any value, including Nothing, is stored as given; the four line setters behave
				' the same way, and a Nothing member makes Copy and Equals fail.
				Me.myDisplaySetting = value
			End Set
		End Property

		''' <summary>
		''' Fax line1 setting
		''' </summary>
		Public Property Line1() As DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting
			Get
				Return Me.myLine1
			End Get
			Set(ByVal value As DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting)
				Me.myLine1 = value
			End Set
		End Property

		''' <summary>
		''' Fax line2 setting
		''' </summary>
		Public Property Line2() As DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting
			Get
				Return Me.myLine2
			End Get
			Set(ByVal value As DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting)
				Me.myLine2 = value
			End Set
		End Property

		''' <summary>
		''' Fax line3 setting
		''' </summary>
		Public Property Line3() As DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting
			Get
				Return Me.myLine3
			End Get
			Set(ByVal value As DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting)
				Me.myLine3 = value
			End Set
		End Property

		''' <summary>
		''' Fax line4 setting
		''' </summary>
		Public Property Line4() As DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting
			Get
				Return Me.myLine4
			End Get
			Set(ByVal value As DataObjectV65.Device.AdminSetting.Permanent.CFaxLineSetting)
				Me.myLine4 = value
			End Set
		End Property
#End Region

	End Class
End Namespace
