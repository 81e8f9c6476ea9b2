Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V72toV421.Common

    Public Class CCommon
        ''' <summary>
        ''' Maps each edit flag to the older enum member of the same name. A value matched by no
        ''' case returns the older enum's zero value, because the result variable is never assigned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            Dim objDestEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.None
                    objDestEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None

                Case CEnumDefine.EEditFlag.Add
                    objDestEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Add

                Case CEnumDefine.EEditFlag.Modify
                    objDestEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modify

                Case CEnumDefine.EEditFlag.Delete
                    objDestEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Delete

                Case CEnumDefine.EEditFlag.Enable
                    objDestEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Enable

                Case CEnumDefine.EEditFlag.Disable
                    objDestEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Disable

                Case CEnumDefine.EEditFlag.Change
                    objDestEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Change

            End Select

            Return objDestEditFlag
        End Function
    End Class
End Namespace
