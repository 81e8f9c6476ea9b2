Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V421toV72.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag by member name, not by numeric value. A value not listed below
        ''' returns the V72 enum's zero value, because flag is never assigned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Dim flag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Add
                    flag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None
                    flag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Update
                    flag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Delete
                    flag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Duplicate
                    flag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Duplicate
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Fixed
                    flag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Fixed
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Insert
                    flag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Insert
            End Select
            Return flag
        End Function

    End Class
End Namespace
