Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace V422tov51.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each old edit flag onto the new flag of the same name, one to one. A member added to
    ''' either enum needs its own case here.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

        '未使用[0]、ハードのみ[1]、クラウドのみ[2]、クラウドで上書き[3]、PC編集済み[4]、ハードのみ(論理削除)[5]、完全削除[6]


        Select Case objEditFlag
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Device
                Return CEnumDefine.EEditFlag.Device

            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.None
                Return CEnumDefine.EEditFlag.None

            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Cloud
                Return CEnumDefine.EEditFlag.Cloud

            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.CloudOverWrite
                Return CEnumDefine.EEditFlag.CloudOverWrite
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.PcEdited
                Return CEnumDefine.EEditFlag.PcEdited
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.DeviceDeleted
                Return CEnumDefine.EEditFlag.DeviceDeleted
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return CEnumDefine.EEditFlag.Deleted
        End Select

    End Function


End Class
End Namespace
