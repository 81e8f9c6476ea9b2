Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V322toV611.Common
	Public Class CCommon

		''' <summary>
		''' Maps each V322 edit flag to the V611 member of the same name, matching by name rather
		''' than by numeric value.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

			Select Case objEditFlag

				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Update
					Return CEnumDefine.EEditFlag.Update

				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Add
					Return CEnumDefine.EEditFlag.Add

				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Delete
					Return CEnumDefine.EEditFlag.Delete

				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.SshDelete
					Return CEnumDefine.EEditFlag.SshDelete

				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.SshAdd
					Return CEnumDefine.EEditFlag.SshAdd

				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.SshDeleteAll
					Return CEnumDefine.EEditFlag.SshDeleteAll

				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.COACert
					Return CEnumDefine.EEditFlag.COACert

				Case Else


			End Select

		End Function

		''' <summary>
		''' An empty string gives False, and so does Nothing, because VB compares it equal to "".
		''' Other text goes through CType: "True", "False" and numbers convert, and anything else
		''' throws InvalidCastException.
		''' </summary>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			If strParam = "" Then
				Return False
			Else
				Return CType(strParam, Boolean)
			End If

		End Function

	End Class
End Namespace
