' Maps a V421 edit flag to the V612 edit flag of the same name. Because it maps by name rather
' than by numeric value, the two enums need not share the same underlying numbers.
Imports U = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports UC = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports UCE = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine
Imports V = DRADEVIO.bt.psa.v4.DataObjectV612.Device
Imports VC = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports VCE = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Namespace V421toV612.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As U.Common.CEnumDefine.EEditFlag) As V.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed flags is mapped explicitly. A value not listed here reaches
            ' End Function with no Return, so the function yields the enum's default value, zero.
            Select Case objEditFlag
                Case UCE.EEditFlag.Modified
                    Return VCE.EEditFlag.Modified
                Case UCE.EEditFlag.Appended
                    Return VCE.EEditFlag.Appended
                Case UCE.EEditFlag.Deleted
                    Return VCE.EEditFlag.Deleted
                Case UCE.EEditFlag.Registered
                    Return VCE.EEditFlag.Registered
                Case UCE.EEditFlag.NotRegistered
                    Return VCE.EEditFlag.NotRegistered
                Case UCE.EEditFlag.OnError
                    Return VCE.EEditFlag.OnError
                Case UCE.EEditFlag.OnErrorDuplicate
                    Return VCE.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
