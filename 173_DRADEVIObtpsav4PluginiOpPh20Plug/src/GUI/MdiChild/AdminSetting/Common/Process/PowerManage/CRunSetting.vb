' Gives the resume-setting form, MfpRunSetting, the same static entry points as CServerSetting,
' but every switch is empty, so the read methods return an empty string or Nothing,
' VisibleTargetPanel and InitControl change nothing, and only GUIToObject has an effect, by
' delegating to the form.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports System.Windows.Forms

Namespace GUI.MdiChild.AdminSetting.Common.Process.PowerManage
	''' <summary>
	''' 復帰設定
	''' </summary>
	''' <remarks>復帰設定</remarks>
	Public Class CRunSetting

		''' <summary>
		''' CType throws InvalidCastException for a control that is not an MfpRunSetting.
		''' </summary>
		Private Shared Function GetControlType(ByVal objControl As Control) As GUI.MdiChild.AdminSetting.PowerManage.MfpRunSetting
			Return CType(objControl, GUI.MdiChild.AdminSetting.PowerManage.MfpRunSetting)
		End Function

		Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim strDisp As String = ""
			With GetControlType(objControl)
				Select Case enmType
				End Select
			End With
			Return strDisp
		End Function

		Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim strDisp As String = ""
			With GetControlType(objControl)
				Select Case enmType
				End Select
			End With
			Return strDisp
		End Function

		Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
			With GetControlType(objControl)
				Select Case enmType
				End Select
			End With
			Return Nothing
		End Function

		''' <summary>
		''' Takes no server index and switches on the original settings object, returning an empty
		''' string for every kind.
		''' </summary>
		Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
			Dim strDefault As String = ""
			With objOriginalDeviceAdminSetting
				Select Case enmType
				End Select
			End With
			Return strDefault
		End Function

		Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
			With GetControlType(objControl)
				Select Case enmType
				End Select
			End With
		End Sub

		Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
			' The form copies its own values into the settings object.
			GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
		End Sub

		Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
			With GetControlType(objControl)
			End With
		End Sub

		''' <summary>
		''' Returns Nothing for every kind.
		''' </summary>
		Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
			Select Case enmType
			End Select
			Return Nothing
		End Function
	End Class
End Namespace
