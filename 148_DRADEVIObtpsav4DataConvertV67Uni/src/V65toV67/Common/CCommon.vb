Namespace V65toV67.Common
    Public Class CCommon

#Region "Public Function"

        ''' <summary>
        ''' Maps each V65 edit flag to the V67 flag of the same name. A value with no Case falls
        ''' through, and the function returns the V67 enum's zero value, so any new flag needs its
        ''' own Case.
        ''' </summary>
        Public Shared Function GetEditFlag _
(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag) As _
DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

#End Region
    End Class
End Namespace
