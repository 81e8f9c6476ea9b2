' Holds shared V55-to-V521 helpers. One maps the edit-state enum value by value. The other turns a
' V55 print function-limit string into its V52.1 form, chosen by an app option.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine

Namespace V55toV521.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Dim theEditFlag As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

            ' Each V55 flag maps to the V521 flag of the same name. Any value not listed leaves
            ' theEditFlag at its default, the V521 enum's zero value.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
            Return theEditFlag
        End Function

        ''' <summary>
        ''' Only the exact, case-sensitive string "Off" keeps printing off. Any other value, Nothing
        ''' included, becomes "All" when BulkFunctionConvertTrueIsColor is true and "BlackOnly"
        ''' otherwise; for example, "On" with the option false gives "BlackOnly". oAppOption is read
        ''' only when source is not "Off".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV55toV521forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            '-----------------------------------------------------------
            '//Convert V55 to V52.1
            '-----------------------------------------------------------
            If "Off".Equals(source) Then
                Return "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If
        End Function
    End Class

End Namespace
