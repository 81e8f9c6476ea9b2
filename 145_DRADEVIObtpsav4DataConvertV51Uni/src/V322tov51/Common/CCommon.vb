Namespace V322tov51.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each v3.2.2 edit flag to the v5.1 flag of the same name. A value outside these
        ''' seven reaches End Function and returns the enum's default, zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Add

                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Add

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Default

                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Default

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Edit

                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Edit

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Change

                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Change

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Actual

                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Actual

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Delete

                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Delete

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.CommonSetting

                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.CommonSetting

            End Select


        End Function

        ''' <summary>
        ''' Empty text gives False, and so does Nothing, which VB compares equal to "". Other text
        ''' goes through CBool. "True", "False" and numbers convert ("0" is False, "2" is True), and
        ''' anything else throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If (strParam = "") Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

    End Class
End Namespace
