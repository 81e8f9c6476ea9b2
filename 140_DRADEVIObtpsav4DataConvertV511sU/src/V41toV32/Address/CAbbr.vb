' Exposes V41-to-V32 conversion of CAbbr entries and CAbbrCollection lists under the
' V41toV32.Address namespace. Each public call is forwarded unchanged to the same-named shared
' method of ConvertAddress.CAbbr, and its result is returned. No state is held here, so the
' methods can be called in any order. Two private helpers decide whether a V41 send mode counts as
' enabled and turn a setting string into a Boolean.
Imports V32Address = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports V41Address = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports V41Common = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports ConvertAddress = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV32.Address

Namespace V41toV32.Address

Public Class CAbbr

#Region " Public Methods "
	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : Enterprise用のアクセス制御コレクション初期化処理
	'！ 返り値  : Enterprise用のアクセス制御コレクション
	' ********************************************************************************
	Public Shared Function CreateCollection(ByVal sourceList As V41Address.CAbbrCollection) As V32Address.CAbbrCollection
		' The result, and any exception, come straight from ConvertAddress.CAbbr.CreateCollection.
		' Nothing is checked or changed here.
		CreateCollection = ConvertAddress.CAbbr.CreateCollection(sourceList)
	End Function


	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : アクセス制御のコレクション移し換え
	'！ 返り値  : 0:失敗 1:成功
	'！ 引数    :Byval sourceList As CAbbrCollection コピー元
	'　　　　　　ByRef destList As CAbbrCollection	コピー先
	'　　　　　　Byval intStartIndex As Integer start
	' ********************************************************************************
	Public Shared Function MoveCollection(ByVal sourceList As V41Address.CAbbrCollection, ByRef destList As V32Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
		' destList and intStartIndex are forwarded with the source. The integer status from the
		' delegate is returned as is, so callers test it the same way they would test the
		' delegate's result.
		MoveCollection = ConvertAddress.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
	End Function


	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : アクセス制御情報のEnterprise用⇒Unity用変換
	'！ 返り値  : Unity用のアクセス制御情報
	'！ 引数    : source 変換元
	'！           dest 変換先
	' ********************************************************************************
	Public Shared Function ConvertItem(ByVal source As V41Address.CAbbr, ByRef dest As V32Address.CAbbr) As V32Address.CAbbr
		ConvertItem = ConvertAddress.CAbbr.ConvertItem(source, dest)
	End Function


	''' <summary>
	''' The collection overload and the single-item overload are chosen at compile time by the
	''' argument type. Each delegates to the matching Convert overload of ConvertAddress.CAbbr.
	''' </summary>
	Public Shared Function Convert(ByVal sourceList As V41Address.CAbbrCollection) As V32Address.CAbbrCollection
		Convert = ConvertAddress.CAbbr.Convert(sourceList)
	End Function

	Public Shared Function Convert(ByVal source As V41Address.CAbbr) As V32Address.CAbbr

		Convert = ConvertAddress.CAbbr.Convert(source)
	End Function

#End Region

#Region " Private Methods "

	Private Shared Function IsEnableSendMode(ByVal source As V41Address.CAbbr) As Boolean
		' The classification depends only on the mode reported by the entry's WhatIsMySendMode.
		Select Case source.WhatIsMySendMode()
			' IP address fax, WebDav and Application are the only modes reported as not enabled.
			Case V41Common.CEnumDefine.SendModeType.IpAddressFax, V41Common.CEnumDefine.SendModeType.WebDav, V41Common.CEnumDefine.SendModeType.Application
				IsEnableSendMode = False

			Case V41Common.CEnumDefine.SendModeType.Email, V41Common.CEnumDefine.SendModeType.Ftp, V41Common.CEnumDefine.SendModeType.Smb, V41Common.CEnumDefine.SendModeType.Box, V41Common.CEnumDefine.SendModeType.InternetFax
				IsEnableSendMode = True

			' Any value not named in the two cases above is treated as enabled, the same as Email
			' or Ftp.
			Case Else
				IsEnableSendMode = True

		End Select
	End Function

	''' <summary>
	''' An empty string gives False, and so does Nothing, because VB compares Nothing equal to "".
	''' Anything else goes through CBool. For example, "True" and "1" give True, "0" gives False,
	''' and text that is neither a Boolean word nor a number raises InvalidCastException.
	''' </summary>
	Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
		If strParam = "" Then
			ChengeBoolean = False
		Else
			ChengeBoolean = CBool(strParam)
		End If
	End Function

#End Region

End Class
End Namespace
