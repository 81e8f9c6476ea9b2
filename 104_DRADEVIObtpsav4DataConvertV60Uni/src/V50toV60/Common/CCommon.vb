Namespace V50toV60.Common
    Public Class CCommon


        ''' <summary>
        ''' Maps each V50 edit flag to the V60 member of the same name. Matching is by name, not by
        ''' numeric value, so a new member in either enum needs its own Case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV60.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Overwrite
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Overwrite
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Copy
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Copy
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Move
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Move

            End Select

        End Function
    End Class
End Namespace
