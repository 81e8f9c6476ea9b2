Imports DRADEVIO.bt.psa
Namespace V61toV72.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V61 edit flag to the V72 member of the same name. A V61 value with no Case
        ''' falls through the Select Case and returns the V72 enum's zero value, so a newly added
        ''' V61 member silently yields that value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV61.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Dim objAC110EditFlag As New DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Add
                    objAC110EditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Delete
                    objAC110EditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Edit
                    objAC110EditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.DataList
                    objAC110EditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.DataList
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.RegisterCancel
                    objAC110EditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.RegisterCancel
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.BatchRegistration
                    objAC110EditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.BatchRegistration
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.ExternalAdd
                    objAC110EditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.ExternalAdd
            End Select
            Return objAC110EditFlag
        End Function

    End Class
End Namespace
