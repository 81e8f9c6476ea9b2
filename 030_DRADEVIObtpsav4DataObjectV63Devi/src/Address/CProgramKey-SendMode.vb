' Translates the stored send-mode, send-group and network-fax-model strings of this program key
' into enum values for callers. IsSendGroupScan and IsSendGroupFax are Boolean shortcuts over
' WhatIsMySendGroup.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine

Namespace Address
	Partial Public Class CProgramKey

		''' <summary>
		'''  現在のセンドグループのセンドモードのタイプを返す
		''' </summary>
		Public Function WhatIsMySendMode() As SendModeType

			' An empty or Nothing mode gives NotRegistered, which is distinct from the literal
			' None. Any text not listed falls through to End Function and returns the enum's zero
			' value.
			Select Case mySendConfiguration.AddressInfo.SendMode
				Case "Email"
					Return SendModeType.Email
				Case "Ftp"
					Return SendModeType.Ftp
				Case "Smb"
					Return SendModeType.Smb
				Case "Fax"
					Return SendModeType.Fax
				Case "Box"
					Return SendModeType.Box
				Case "Ifax"
					Return SendModeType.Ifax
				Case "Abbr"
					Return SendModeType.Abbr
				Case "GroupAbbr"
					Return SendModeType.GroupAbbr
				Case "UniversalSend"
					Return SendModeType.UniversalSend
				Case "None"
					Return SendModeType.None
				Case ""
					Return SendModeType.NotRegistered
                Case "SipFax"
                    Return SendModeType.SipFax
                Case "IPAddressFax"
                    Return SendModeType.IPAddressFax
                Case "WebDav"
                    Return SendModeType.WebDav
			End Select
		End Function

		''' <summary>
		''' プログラムキーのセンドグループタイプを返す
		''' </summary>
		Public Function WhatIsMySendGroup() As SendGroupType

			' Only Scan and Fax are told apart. Every other value, including empty, becomes
			' DoNotCare, and in that case both IsSendGroup checks return False.
			Select Case mySendConfiguration.SendGroup
				Case "Scan"
					Return SendGroupType.Scan
				Case "Fax"
					Return SendGroupType.Fax
				Case Else
					Return SendGroupType.DoNotCare
			End Select

		End Function

		''' <summary>
		''' プログラムキーがスキャングループならばTrueを返す
		''' </summary>
		Public Function IsSendGroupScan() As Boolean
			If WhatIsMySendGroup() = SendGroupType.Scan Then
				Return True
			End If
			Return False
		End Function

		''' <summary>
		''' プログラムキーがファクスグループならばTrueを返す
		''' </summary>
		Public Function IsSendGroupFax() As Boolean
			If WhatIsMySendGroup() = SendGroupType.Fax Then
				Return True
			End If
			Return False
		End Function

		Public Function WhatIsMyTargetModel() As TargetModelType
			' Any text other than Monochrome or Color falls through and returns the enum's zero
			' value.
			Select Case myFaxConfiguration.NetworkFaxMode.Model
				Case "Monochrome"
					Return TargetModelType.Monochrome
				Case "Color"
					Return TargetModelType.Color
			End Select
		End Function

	End Class
End Namespace
