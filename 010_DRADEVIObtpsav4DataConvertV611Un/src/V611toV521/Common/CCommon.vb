' Shared helpers that turn V611 values into V521 ones. One translates the edit-state enum member
' by member. The other turns a V611 print limit string into the V521 wording according to an
' application option.
Namespace V611toV521.Common
    Public Class CCommon

        ''' <summary>
        ''' 編集タイプ列挙変換処理
        ''' </summary>
        ''' <param name="objEditFlag">編集タイプ</param>
        ''' <returns></returns>
        ''' <remarks></remarks> 
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            ' The default value of the V521 enum, returned only when the input matches none of the
            ' seven cases below.
            Dim oEditFlag As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

            ' Each V611 member maps to the V521 member of the same name. The mapping goes by name,
            ' not by numeric value, so the two enums may use different underlying numbers.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return oEditFlag
        End Function

        Public Shared Function ConvertFunctionLimitV611toV521forPrint( _
                                                ByVal source As String, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            ' The comparison is exact and case-sensitive, and a Nothing source does not match, so
            ' it takes the else branch. Any other value becomes "All" when the option is set and
            ' "BlackOnly" otherwise; for example, "On" with BulkFunctionConvertTrueIsColor False
            ' gives "BlackOnly". oAppOption is read only in that branch.
            If ("Off".Equals(source)) Then
                Return "Off"
            Else
                If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function

    End Class
End Namespace
