' Wraps a single header/footer stamp list. The list is created in the constructor, passed through
' its own Copy when the wrapper is copied, and compared through its own Equals.
Namespace AdminSetting.Permanent
Public Class CHeaderFooterInf
#Region "Variable Declaration"
	Private myHeaderFooterStampList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList
#End Region
#Region "Property"
	Public Property HeaderFooterStampList() As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList
		Get
			Return myHeaderFooterStampList
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList)
			myHeaderFooterStampList = Value
		End Set
	End Property
#End Region
	Public Sub New()
    ' A list exists right after construction, though a later setter call may replace it, including
    ' with Nothing.
    myHeaderFooterStampList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList
	End Sub

#Region "Method"
	' copy
	Public Function Copy() As CHeaderFooterInf
		Dim obj As New CHeaderFooterInf

		With obj
			' The copy from this instance replaces the list that the new instance's constructor
			' made.
			.HeaderFooterStampList = HeaderFooterStampList.Copy
		End With

		Return obj
	End Function

	' *	Method Name	:	Equals	*
	' *	Return Type	:	Boolean	*
	' *	Arguments	:	CHeaderFooterInf	*
	' *				objInfo									*
	' *	Outline		:	Inspection of equality 			*
	Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
		With objInfo
			' objInfo must not be Nothing. The wrapper is equal exactly when the lists compare
			' equal.
			If Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then
				Return False
			End If
		End With
		Return True
	End Function
#End Region
End Class
End Namespace
