Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV613

Namespace V512stoV613.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each older edit flag to the member of the same name in the newer enum. A value with
        ''' no Case leaves intEditFlag at the enum's zero value. Any member added to the older enum
        ''' maps to that zero value until it gets its own Case.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            Dim intEditFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Edit
                    intEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NoChange
                    intEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NoChange
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Add
                    intEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.CopyToScan
                    intEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.CopyToScan
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.ScanToCopy
                    intEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.ScanToCopy
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.ScanToFax
                    intEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.ScanToFax
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.ScanToLocalPrint
                    intEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.ScanToLocalPrint
            End Select
            Return intEditFlag
        End Function

    End Class
End Namespace
