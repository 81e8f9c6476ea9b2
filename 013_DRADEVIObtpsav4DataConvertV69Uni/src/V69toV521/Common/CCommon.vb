Namespace V69toV521.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag) _
            As DataObjectV521.Device.Common.CEnumDefine.EEditFlag


            ' Only the seven listed members are mapped. Any other value falls out of the Select,
            ' and the function returns the enum's default zero value.
            Select Case objEditFlag
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Change
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Change
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Copy
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Copy
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Remove
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Remove
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.RemoveAll
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.RemoveAll
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Unknown
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Unknown
            End Select


        End Function

        ''' <summary>
        ''' Only an exact "Off" stays "Off". Any other value, Nothing included, becomes "All" when
        ''' BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise; "On" with the option
        ''' off gives "BlackOnly". oAppOption is read only in that case.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV69toV521forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            If "Off".Equals(source) = True Then
                Return "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function

    End Class
End Namespace
