' Maps an edit flag from v2 to V69, but returns the V69 enum's zero value whatever flag is passed
' in.
Namespace V20toV69.Common
	Public Class CCommon

		''' <summary>編集フラグ取得処理</summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag
			Dim _Output As v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag = Nothing

			Return _Output
		End Function

	End Class
End Namespace
