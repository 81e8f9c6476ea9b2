Namespace V55toV41.Common
Public Class CCommon

#Region "設定状態値変換"
    ''' <summary>
    ''' Maps each V55 edit flag to the V41 member of the same name.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        Dim objRes As DataObjectV41.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.EDITED
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EDITED
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NOT_EDIT
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NOT_EDIT
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ERROR
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.ERROR
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.WARNING
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.WARNING
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.UNMATCH
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.UNMATCH
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.CONDITIONAL
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.CONDITIONAL
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NONSUPPORT
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NONSUPPORT
        End Select

        ' A value not listed above leaves objRes at the enum's zero value instead of raising an
        ' error.
        Return objRes
    End Function
#End Region

End Class
End Namespace
