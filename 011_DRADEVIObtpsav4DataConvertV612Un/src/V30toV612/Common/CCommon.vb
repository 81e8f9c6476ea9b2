Namespace V30toV612.Common
	''' <summary>
	''' 複数クラスで使う処理をまとめたクラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CCommon

		''' <summary>
		''' EditFlag変換メソッド 
		''' </summary>
		''' <param name="objEditFlag">変換元</param>
		''' <returns>変換先</returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag
			' Each v3.0 flag maps to the v6.1.2 flag of the same name.
			Select Case objEditFlag

				Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Add
					Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Add

				Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.None
					Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.None

				Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
					Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Delete

				Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Edit
					Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Edit

				Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.SecondEdit
					Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.SecondEdit

				Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Overwrite
					Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Overwrite

				Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Restore
					Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Restore

				Case Else
					' Nothing converted to the enum return type gives the enum's value 0.
					Return Nothing
			End Select

		End Function
        ''' <summary>
        ''' 文字列を真偽値に変換するメソッド 
        ''' </summary>
        ''' <param name="strParam">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string equals "", so both give False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any case, and numeric text (0 is False, any
                ' other number is True). Any other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
