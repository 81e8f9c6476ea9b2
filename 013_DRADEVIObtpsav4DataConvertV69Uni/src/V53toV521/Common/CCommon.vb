' Shared helpers that map single V53 values to their V521 equivalents. GetEditFlag translates an
' edit-state enum member to the V521 member of the same name.
' ConvertFunctionLimitV53toV521forPrint turns a print function-limit string into V521 wording,
' choosing between colour and black-only by an application option. Neither keeps state.
Namespace V53toV521.Common

    Public Class CCommon

#Region "Public Methods"

        ''' -----------------------------------------------------------------------------
        ''' Project	 : DataConvertV521
        ''' Class	 : Common.CCommon
        ''' Method	 : GetEditFlag
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' to get the v521 edit flag.
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag 'V521
            ' Stays unassigned for any V53 value other than Registered, Appended, Modified or
            ' Deleted, so such input returns the V521 enum's default, the value with underlying
            ' number 0.
            Dim rEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag

            '// Conversion from V53 to V521
            Select Case objEditFlag
                ' Cases map by member name rather than numeric value, so the result holds even if
                ' the two enums number their members differently.
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    rEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    rEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    rEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    rEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    rEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    rEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    rEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

            Return rEditFlag
        End Function

        ''' -----------------------------------------------------------------------------
        ''' Project	 : DataConvertV521
        ''' Class	 : CCommon
        ''' Method	 : ConvertFunctionLimitV53toV521forPrint
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Convert enable function from V53 to V521 for Print
        ''' </summary>
        ''' <param name="source">the enable function value of V53</param>
        ''' <returns>the enable function value of V521</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertFunctionLimitV53toV521forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' Only the exact, case-sensitive string "Off" stays "Off"; any other value, Nothing
            ' included, counts as enabled. Example: "On" gives "All" when
            ' BulkFunctionConvertTrueIsColor is True and "BlackOnly" when it is False. oAppOption
            ' is read only on that enabled path.
            If ("Off".Equals(source)) Then
                Return "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function

#End Region

    End Class

End Namespace
