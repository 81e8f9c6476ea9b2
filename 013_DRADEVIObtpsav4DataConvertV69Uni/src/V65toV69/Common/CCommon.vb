Namespace V65toV69.Common
    Public Class CCommon

#Region "Public Function"

        ''' <summary>
        ''' Maps each V65 edit flag to the V69 flag of the same name. A value with no Case falls
        ''' through, and the function returns the V69 enum's zero value, so any new flag needs its
        ''' own Case.
        ''' </summary>
        Public Shared Function GetEditFlag _
(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag) As _
DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Add
                    Return v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NoEdit
                    Return v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NoEdit
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.DeleteCommit
                    Return v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.DeleteCommit
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.DeleteTmp
                    Return v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.DeleteTmp
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.DeleteRev
                    Return v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.DeleteRev
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.EditCommit
                    Return v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.EditCommit
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.EditTmp
                    Return v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.EditTmp
            End Select
        End Function

#End Region
    End Class
End Namespace
