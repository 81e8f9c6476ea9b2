Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Imports OldCommon = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports NewCommon = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V66toV611.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag to the new flag of the same name. A value not listed falls through
        ''' without a Return and yields the enum's default, zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As OldCommon.CEnumDefine.EEditFlag) As NewCommon.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case OldCommon.CEnumDefine.EEditFlag.Del
                    Return CEnumDefine.EEditFlag.Del
                Case OldCommon.CEnumDefine.EEditFlag.Non
                    Return CEnumDefine.EEditFlag.Non
                Case OldCommon.CEnumDefine.EEditFlag.Add
                    Return CEnumDefine.EEditFlag.Add
                Case OldCommon.CEnumDefine.EEditFlag.Mod
                    Return CEnumDefine.EEditFlag.Mod

                Case OldCommon.CEnumDefine.EEditFlag.AddDvcToSvr
                    Return CEnumDefine.EEditFlag.AddDvcToSvr
                Case OldCommon.CEnumDefine.EEditFlag.ModBySvrPkgMng
                    Return CEnumDefine.EEditFlag.ModBySvrPkgMng
                Case OldCommon.CEnumDefine.EEditFlag.ModWstMng
                    Return CEnumDefine.EEditFlag.ModWstMng

            End Select

        End Function

    End Class
End Namespace
