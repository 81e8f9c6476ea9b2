Imports EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag
Imports EEditFlag41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

Namespace V69toV41.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag to the older member of the same name. A value not listed here leaves
        ''' objEditFlag41 at the enum's zero value, so a new flag member converts silently to that
        ''' value unless it is added here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As EEditFlag41

            Dim objEditFlag41 As EEditFlag41
            Select Case objEditFlag
                Case EEditFlag.Add
                    objEditFlag41 = EEditFlag41.Add
                Case EEditFlag.Delete
                    objEditFlag41 = EEditFlag41.Delete
                Case EEditFlag.None
                    objEditFlag41 = EEditFlag41.None
                Case EEditFlag.Reload
                    objEditFlag41 = EEditFlag41.Reload
                Case EEditFlag.Update
                    objEditFlag41 = EEditFlag41.Update
                Case EEditFlag.UpdateDeviceAfterDelete
                    objEditFlag41 = EEditFlag41.UpdateDeviceAfterDelete
                Case EEditFlag.UpdateDeviceBeforeDelete
                    objEditFlag41 = EEditFlag41.UpdateDeviceBeforeDelete
            End Select

            Return objEditFlag41
        End Function

    End Class
End Namespace
