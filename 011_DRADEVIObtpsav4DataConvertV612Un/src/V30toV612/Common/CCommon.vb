' Shared helpers for the V30 to V612 converters. GetEditFlag translates the edit state enum, and
' ChengeBoolean turns the string-typed V30 flags into Booleans for the V612 Is... properties.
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
			' Each of the seven listed V30 values maps to the V612 member of the same name. Any
			' other value falls out of the Select, and the function returns the enum's default
			' (zero) value.
			Select Case objEditFlag
			    Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

		End Function
        ''' <summary>
        ''' 文字列を真偽値に変換するメソッド 
        ''' </summary>
        ''' <param name="strParam">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, comparing Nothing with "" gives True, so both Nothing and an empty string
            ' return False without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text: "1" gives
                ' True and "0" gives False. Any other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
