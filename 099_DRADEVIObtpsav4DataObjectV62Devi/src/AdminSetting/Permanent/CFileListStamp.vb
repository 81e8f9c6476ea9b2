' Wraps a single registered file stamp list. The constructor creates it, Copy fills a new instance
' with the list's Copy, and Equals returns the list comparison.
Namespace AdminSetting.Permanent
Public Class CFileListStamp
#Region "Variable Declaration"
	Private myRegistFileStampList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList
#End Region
#Region "Property"
	Public Property RegistFileStampList() As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList
		Get
			Return myRegistFileStampList
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList)
			myRegistFileStampList = Value
		End Set
	End Property
#End Region
	Public Sub New()
    ' The list is created up front, so Copy and Equals can call it without a Nothing check, unless
    ' the setter later stores Nothing.
    myRegistFileStampList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList
	End Sub

#Region "Method"
	' copy
	Public Function Copy() As CFileListStamp
		Dim obj As New CFileListStamp

		With obj
			.RegistFileStampList = RegistFileStampList.Copy
		End With

		Return obj
	End Function

	' *	Method Name	:	Equals	*
	' *	Return Type	:	Boolean	*
	' *	Arguments	:	CFileListStamp	*
	' *				objInfo									*
	' *	Outline		:	Inspection of equality 			*
	Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean
		With objInfo
			' objInfo must not be Nothing, and no other field takes part in the comparison.
			If Me.RegistFileStampList.Equals(.RegistFileStampList) = False Then
				Return False
			End If
		End With
		Return True
	End Function
#End Region
End Class
End Namespace
