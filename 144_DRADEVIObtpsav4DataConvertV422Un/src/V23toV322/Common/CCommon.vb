' Holds shared helpers for the V23-to-V322 conversion. One helper maps the V23 edit-state enum
' onto the V322 enum member by member. The other turns a string flag into a Boolean and treats an
' empty string as False.
Namespace V23toV322.Common
	Public Class CCommon

#Region "Public Method"

		''' -----------------------------------------------------------------------------
		''' <summary>
        ''' 編集状態(Enum)を取得するメソッド
        ''' </summary>
        ''' <param name="objEditFlag">編集状態(Enum)</param>
        ''' <remarks>中リマーク</remarks>
        ''' -----------------------------------------------------------------------------
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag

            ' If no Case below assigns it, this local keeps the enum's zero value, and that value
            ' is what is returned for any V23 value that is not listed.
            Dim objEditSubject As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag

			' Mapping is by member name, not by numeric value, so the two enums may number their
			' members differently. A V23 member without its own Case falls through to the zero
			' value.
			Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
					objEditSubject = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
					objEditSubject = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
					objEditSubject = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
					objEditSubject = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					objEditSubject = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
					objEditSubject = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					objEditSubject = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return objEditSubject

		End Function

		''' -----------------------------------------------------------------------------
		''' <summary>
        ''' boolean に変更
        ''' </summary>
        ''' <param name="strParam">param</param>
        ''' <remarks>中リマーク</remarks>
        ''' -----------------------------------------------------------------------------
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' In Visual Basic, comparing Nothing with an empty string using = yields True, so a
			' Nothing argument also returns False here instead of reaching CBool.
			If strParam = "" Then
				Return False
			Else
				' CBool accepts True or False in any letter case, and also numeric text, so "true"
				' gives True and "0" gives False. Any other text raises InvalidCastException,
				' which is not caught here.
				Return CBool(strParam)
			End If

		End Function

#End Region

	End Class
End Namespace
