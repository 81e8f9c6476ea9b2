' Holds Shared helpers for the V23-to-V40 conversion. One maps a V23 edit flag to the V40 enum,
' and the other turns a string into a Boolean.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV40.Common

	''' <summary>
	''' No instance state; both members are Shared and can be called without creating a CCommon.
	''' </summary>
	Public Class CCommon

#Region "tO敪̎擾"

		''' <summary>
		''' tO敪̎擾
		''' </summary>
        ''' <param name="objEditFlag">񎟃\[^敪</param>
		''' <returns>\Ⴊ~܂ĂȂꍇ</returns> 
		''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven V23 flags maps by name to the same-named V40 member, not by
            ' numeric value, so the mapping holds even if the two enums number their members
            ' differently. A value outside these cases leaves GetEditFlag at its default, the V40
            ' enum's zero value.
            Select Case objEditFlag
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    GetEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    GetEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    GetEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    GetEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    GetEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    GetEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    GetEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
		End Function

#End Region

#Region "Boolean̕֊"

		''' <summary>
		''' Z8n֊
		''' </summary>
		''' <param name="strParam">Ȃ</param>
		''' <returns>True or False</returns>
		''' <remarks></remarks>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' strtrue holds the empty string. VB string equality treats Nothing as equal to it, so
			' empty or Nothing input returns False.
			Dim strtrue As String = ""

			If strParam = strtrue Then
				Return False
			Else
				' Any other text goes through VB's String-to-Boolean conversion. "True" or "false"
				' in any letter case converts, and so does a number such as "0" (False) or "2"
				' (True). Text like "yes" throws InvalidCastException.
				Return CType(strParam, Boolean)
			End If
		End Function

#End Region

	End Class
End Namespace
