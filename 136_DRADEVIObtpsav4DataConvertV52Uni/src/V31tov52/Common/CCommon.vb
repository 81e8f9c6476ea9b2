Namespace V31tov52.Common
	''' <summary>
	''' Common
	''' </summary>
	Public Class CCommon

		''' <summary>
		''' ChengeBoolean
		''' </summary>
		''' <param name="strParam">strParam</param>
		Public Shared Function ChengeBoolean(strParam As String) As Boolean
			' In VB, = treats Nothing as equal to "", so both Nothing and "" return False.
			If strParam = "" Then
				Return False
            Else
                ' CBool accepts "True" or "False" in any case, and numeric text: "0" gives False,
                ' while "1" or "-2" give True. Any other text throws InvalidCastException.
                Return CBool(strParam)
			End If
		End Function

		''' <summary>
		''' GetEditFlag
		''' </summary>
		''' <param name="objEditFlag">objEditFlag</param>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) _
            As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag
            ' Each v31 value maps to the v52 member of the same name. A value not listed leaves
            ' oflag at the enum's default (zero) value, and that is what gets returned.
            Dim oflag As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.EDIT_INVISIBLE
                    oflag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.EDIT_INVISIBLE
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.EDIT_VISIBLE
                    oflag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.EDIT_VISIBLE
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.EDIT_PERMISSION
                    oflag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.EDIT_PERMISSION
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.EDIT_NO_WRITE_ENABLE_ADMIN_DISABLE
                    oflag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.EDIT_NO_WRITE_ENABLE_ADMIN_DISABLE
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.EDIT_NO_WRITE_ENABLE_ADMIN_ENABLE
                    oflag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.EDIT_NO_WRITE_ENABLE_ADMIN_ENABLE
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.EDIT_DISABLE_PERMISSION_DELETE
                    oflag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.EDIT_DISABLE_PERMISSION_DELETE
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.EDIT_DISABLE_PERMISSION_RESET
                    oflag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.EDIT_DISABLE_PERMISSION_RESET
            End Select
            Return oflag
        End Function
    End Class
End Namespace
