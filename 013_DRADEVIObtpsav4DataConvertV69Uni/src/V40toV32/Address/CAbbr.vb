' Converts V40 abbreviated address records to the V32 form by forwarding each public call
' unchanged to the CAbbr converter in the v4 V40 conversion library, so results and ByRef updates
' come from there. The two private helpers do their own work instead of forwarding.
Namespace V40toV32.Address
Public Class CAbbr

#Region " V40toV32 "

	Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As v3.DataObjectV32.Device.Address.CAbbrCollection
		Return v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.CreateCollection(sourceList)
	End Function

	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, _
									   ByRef destList As v3.DataObjectV32.Device.Address.CAbbrCollection, _
									   ByVal intStartIndex As Integer) As Integer

		' destList is passed on ByRef, so any replacement the library makes reaches the caller.
		Return v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
	End Function

	''' <summary>
	''' 送信するSendModeValueか否かを判定する
	''' </summary>
	''' <returns>False:送信しない / True:送信する</returns>
	''' <remarks>旧仕様のPlugin画面では非関連メニューのSendModeは全て表示できないため，関連する項目のみを送信させる必要がある</remarks>
	Private Shared Function IsEnableSendMode(ByVal source As DataObjectV40.Device.Address.CAbbr) As Boolean
		' Returns False only when the send mode is NotRegistered; any other mode counts as one to
		' send.
		Dim enumSendMode As DataObjectV40.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode

		Select Case enumSendMode
			Case v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered,
				v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered,
				v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered
				Return False
			Case Else
				Return True
		End Select
	End Function
	''' <summary>
	''' 1レコードComboBoxを移送する
	''' </summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <remarks></remarks>
	Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr, _
									   ByRef dest As v3.DataObjectV32.Device.Address.CAbbr) _
										As v3.DataObjectV32.Device.Address.CAbbr
		Return (v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.ConvertItem(source, dest))
	End Function

	''' <summary>
	''' フラグチェンジを行う（0(=false),1(=trueの変換を行う)
	''' </summary>
	''' <param name="strParam"></param>
	''' <returns>入力が0ならばfalse、入力が1ならばtrueを返す</returns>
	''' <remarks></remarks>
	Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
		' Checked first because CBool throws on an empty string; a Nothing argument also compares
		' equal to "" in VB, so it too gives False. Other text goes through CBool, so "1" gives
		' True and text that is neither numeric nor Boolean throws.
		If strParam = "" Then
			Return False
		Else
			Return CBool(strParam)
		End If
	End Function

	''' <summary>
	''' 複数件を移送する
	''' </summary>
	''' <param name="sourceList">[I] 複数件アドレス(3.9Unity)</param>
	''' <returns>変換結果(3.2Unity)</returns>
	''' <remarks></remarks>
	Public Shared Function Convert(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection _
									  ) As v3.DataObjectV32.Device.Address.CAbbrCollection
		' The collection and single-record Convert overloads are chosen by argument type at
		' compile time, and both forward to the library.
		Return v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(sourceList)
	End Function

	''' <summary>
	''' 1件を移送する
	''' </summary>
	''' <param name="source">[I] アドレス</param>
	''' <returns>変換結果</returns>
	''' <remarks></remarks>
	Public Shared Function Convert(ByVal source As DataObjectV40.Device.Address.CAbbr _
									  ) As v3.DataObjectV32.Device.Address.CAbbr
		Return v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(source)
	End Function

#End Region

End Class
End Namespace
