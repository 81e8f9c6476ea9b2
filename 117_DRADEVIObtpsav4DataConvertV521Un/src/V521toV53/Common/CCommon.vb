Imports DataObjectV521 = DRADEVIO.bt.psa.v4.DataObjectV521
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V521toV53.Common


	''' <summary>
	''' データクラスConvert 関数一覧
	''' </summary>
	''' <remarks>
	''' データクラスのConvert系関数
	''' </remarks>
	Public Class CCommon


		''' <summary>
		''' 情報の変更区分をセットする
		''' </summary>
		''' <param name="objEditFlag">変更区分オブジェクト</param>
		''' <remarks>
		''' 情報の変更区分をセットする
		''' </remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
			' Each V5.21 flag maps to the V5.3 flag of the same name. A value not listed here
			' leaves the Select without a Return, so the function returns the default value of the
			' enum.
			Select Case objEditFlag
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' For a monochrome device, "BlackOnly" becomes "All", while "All" and "Off" pass through
        ''' unchanged. Nothing returns an empty string, and any other string, including an empty
        ''' one, becomes "Off". For example, "Color" gives "Off".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
            If source Is Nothing Then
                Return String.Empty
            End If
            Select Case source
                Case "All"
                    'All
                    Return source
                Case "BlackOnly"
                    '白黒のみ
                    Return "All"
                Case "Off"
                    '禁止
                    Return source
                Case Else
                    '禁止
                    Return "Off"
            End Select
        End Function

    End Class
End Namespace
