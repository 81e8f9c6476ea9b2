Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V401toV55
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V401toV55.Common
    Public Class CCommon

        ''' <summary>
        ''' Translates an edit flag between the two data formats.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V401.Device.Common.CEnumDefine.EEditFlag) As V55.Device.Common.CEnumDefine.EEditFlag

            ' Each old flag maps to the new flag of the same name. A value not listed here falls
            ' out of the Select, and the function then returns the enum's default, zero, instead
            ' of throwing.
            Select Case objEditFlag
                Case V401.Device.Common.CEnumDefine.EEditFlag.NON : Return V55.Device.Common.CEnumDefine.EEditFlag.NON
                Case V401.Device.Common.CEnumDefine.EEditFlag.ADD : Return V55.Device.Common.CEnumDefine.EEditFlag.ADD
                Case V401.Device.Common.CEnumDefine.EEditFlag.UPDATE : Return V55.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case V401.Device.Common.CEnumDefine.EEditFlag.DELETE : Return V55.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case V401.Device.Common.CEnumDefine.EEditFlag.OVERWRITE : Return V55.Device.Common.CEnumDefine.EEditFlag.OVERWRITE
                Case V401.Device.Common.CEnumDefine.EEditFlag.SHIFTMINUS : Return V55.Device.Common.CEnumDefine.EEditFlag.SHIFTMINUS
                Case V401.Device.Common.CEnumDefine.EEditFlag.SHIFTPLUS : Return V55.Device.Common.CEnumDefine.EEditFlag.SHIFTPLUS
            End Select

        End Function

    End Class
End Namespace
