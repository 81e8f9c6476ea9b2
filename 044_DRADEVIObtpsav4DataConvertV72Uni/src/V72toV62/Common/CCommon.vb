' Holds shared V72-to-V62 helpers: a print function-limit mapping driven by the bulk color option,
' and an edit-flag enum mapping. The import makes the unqualified EEditFlag below refer to the V72
' enum.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine

Namespace V72toV62.Common
    Public Class CCommon

#Region "ｶﾗｰ"

        ''' <summary>
        ''' "Off" is returned unchanged. Any other value, including Nothing because String.Equals
        ''' then returns False, becomes "All" when the color option is set and "BlackOnly"
        ''' otherwise. For example, "On" with the option False gives "BlackOnly".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV72toV62forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            If "Off".Equals(source) Then
                Return "Off"
            End If
            '印刷はカラー指定の場合全て,モノクロ指定の場合はモノクロのみ
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            End If
            Return "BlackOnly"
        End Function

#End Region

#Region "EditFlag"
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag
            Dim objRetEditFlag As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven V72 cases maps to the V62 member of the same name.
            Select Case objEditFlag
                Case EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                Case EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                Case EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                Case EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                Case EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Reached only for a value outside the seven cases, and because objRetEditFlag was
            ' never assigned, the V62 enum's default zero value is returned.
            Return objRetEditFlag
        End Function
#End Region

    End Class
End Namespace
