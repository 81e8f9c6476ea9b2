' Shared helpers for the v3.1 to v5.2 conversion: one turns a setting string into a Boolean, and
' the other maps a v3.1 edit flag to the v5.2 flag of the same name.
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
			' In Visual Basic a Nothing string compares equal to "", so both Nothing and empty
			' give False. Any other string goes to CBool, where "True" or "1" gives True, "0"
			' gives False, and text that is neither boolean nor numeric throws
			' InvalidCastException.
			If strParam = "" Then
				Return False
            Else
                Return CBool(strParam)
			End If
		End Function

		''' <summary>
		''' GetEditFlag
		''' </summary>
		''' <param name="objEditFlag">objEditFlag</param>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) _
            As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag
            Dim oflag As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag
            ' Flags are matched by member name, so the two enums may number their members
            ' differently; seven members are mapped one to one.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Any value not listed above reaches this line, where oflag, never assigned, holds the
            ' v5.2 enum's zero value.
            Return oflag
        End Function
    End Class
End Namespace
