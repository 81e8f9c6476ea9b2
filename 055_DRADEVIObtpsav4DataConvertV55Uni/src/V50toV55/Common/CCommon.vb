Namespace V50toV55.Common

    Public Class CCommon

#Region "Public Method"

        ''' <summary>
        ''' Maps each V50 edit flag to the V55 member of the same name. A value with no case here
        ''' falls through and returns the V55 enum's default value, so a new V50 member needs its
        ''' own case.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Add

                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Fixed
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Fixed

                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.GRnoPersonal
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.GRnoPersonal

                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.GULonly
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.GULonly

                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Personal
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Personal

                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Edit

                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Delete

            End Select
        End Function

#End Region

    End Class

End Namespace
