Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common


Namespace V612toV72.Common
Public Class CCommon

#Region "EditFlagの取得"

    ''' <summary>
    ''' Maps each V612 edit flag to the V72 flag of the same name. A value not listed leaves edtFlag
    ''' unassigned, so the enum's zero value is returned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV612.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
        Dim edtFlag As CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.TRANSFER_FAIL
                edtFlag = CEnumDefine.EEditFlag.TRANSFER_FAIL
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NEW_ADD
                edtFlag = CEnumDefine.EEditFlag.NEW_ADD
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NEW_SKIP
                edtFlag = CEnumDefine.EEditFlag.NEW_SKIP
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.DUPLICATE_OVERRIDE
                edtFlag = CEnumDefine.EEditFlag.DUPLICATE_OVERRIDE
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.DUPLICATE_SKIP
                edtFlag = CEnumDefine.EEditFlag.DUPLICATE_SKIP
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.LIMITOVER
                edtFlag = CEnumDefine.EEditFlag.LIMITOVER
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.COPY_TO_OTHER
                edtFlag = CEnumDefine.EEditFlag.COPY_TO_OTHER
        End Select
        Return edtFlag
    End Function

#End Region

End Class
End Namespace
