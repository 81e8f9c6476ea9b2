' Converts V401 address-book abbreviation entries and collections into V40 counterparts. Each
' public method forwards its arguments unchanged to the method of the same name in the
' DataConvertV401 V401toV40 CAbbr class and returns that method's result. The class holds no state
' of its own. Private helpers provide a send-mode check and a string-to-Boolean parse.
Option Strict On
Option Explicit On

Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V401toV34.Common
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType

Namespace V401toV40.Address

	Public Class CAbbr

		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40.Address.CAbbr.CreateCollection(sourceList)

		End Function

		''' <summary>
		''' destList is passed ByRef and intStartIndex ByVal, and both are forwarded as received.
		''' The Integer returned is the delegated method's own result.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection, ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

		End Function

		''' <summary>
		''' Returns False only when the entry's send mode is NotRegistered, and True for any other
		''' send mode.
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV401.Device.Address.CAbbr) As Boolean


			Dim objSendMode As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType

			objSendMode = source.WhatIsMySendMode

			Select Case objSendMode
				Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
						DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
						DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False

				Case Else
					Return True

			End Select

		End Function

		Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.Address.CAbbr, ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40.Address.CAbbr.ConvertItem(source, dest)

		End Function

		''' <summary>
		''' Empty text returns False before CBool is reached, because CBool throws on an empty
		''' string. Otherwise Boolean names and numeric text are accepted, with zero giving False,
		''' and any other string throws InvalidCastException.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If

		End Function

		''' <summary>
		''' This overload converts a whole collection and the next one converts a single
		''' abbreviation entry; both pass through unchanged.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40.Address.CAbbr.Convert(sourceList)

		End Function

		Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40.Address.CAbbr.Convert(source)

		End Function

	End Class

End Namespace
