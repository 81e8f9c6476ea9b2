Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine

Namespace V55toV521.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each member to the one of the same name. Any value not listed leaves theEditFlag at
        ''' the V521 enum's zero value, whatever member that is.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Dim theEditFlag As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ReserveActionAdd
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.ReserveActionAdd
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ReserveActionDelete
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.ReserveActionDelete
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ReserveActionPass
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.ReserveActionPass
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ReserveActionUpdate
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.ReserveActionUpdate
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.SetAutoDNSRegistration
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.SetAutoDNSRegistration
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.SetEntirelyRegistration
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.SetEntirelyRegistration
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.SetInnerSMTPRegistration
                    theEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.SetInnerSMTPRegistration
            End Select
            Return theEditFlag
        End Function

        ''' <summary>
        ''' An exact "Off" stays "Off". Any other value, Nothing included, becomes "All" when
        ''' BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly". "Off".Equals does not
        ''' throw on a Nothing source, but oAppOption must not be Nothing unless source is "Off".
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
