Imports U = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports UC = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports UCE = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine
Imports V = DRADEVIO.bt.psa.v4.DataObjectV612.Device
Imports VC = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports VCE = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Namespace V421toV612.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V421 edit flag to the V612 member of the same name. The match is by name, not
        ''' by underlying value, so the two enums may number their members differently. A new V421
        ''' member needs its own Case.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As U.Common.CEnumDefine.EEditFlag) As V.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case UCE.EEditFlag.RegisterOn
                    Return VCE.EEditFlag.RegisterOn
                Case UCE.EEditFlag.None
                    Return VCE.EEditFlag.None
                Case UCE.EEditFlag.RegisterOnChangeOff
                    Return VCE.EEditFlag.RegisterOnChangeOff
                Case UCE.EEditFlag.ChangeOn
                    Return VCE.EEditFlag.ChangeOn
                Case UCE.EEditFlag.ChangeOnRegisterOff
                    Return VCE.EEditFlag.ChangeOnRegisterOff
                Case UCE.EEditFlag.DefaultRegOn
                    Return VCE.EEditFlag.DefaultRegOn
                Case UCE.EEditFlag.DefaultRegOff
                    Return VCE.EEditFlag.DefaultRegOff

            End Select

        End Function

    End Class
End Namespace
