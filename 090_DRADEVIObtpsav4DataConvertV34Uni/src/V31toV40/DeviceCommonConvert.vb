' Holds small helpers shared by the V3.1 to V4.0 converters: a mapping between the two edit-flag
' enum types and a string-to-Boolean conversion for the V3.1 string flags. It also has a device
' management conversion that makes sure a V4.0 object exists and returns it.
Imports DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement


Namespace V31toV40

    Namespace Common
        ''' <summary>
        ''' 共通クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Class CCommon
            ''' <summary>
            ''' Maps each V3.1 edit flag to the V4.0 member of the same name. A value outside the
            ''' seven listed cases leaves ret at the zero value of the V4.0 enum.
            ''' </summary>
            Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
                Dim ret As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
                Select Case objEditFlag
                    Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        ret = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                        ret = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ret = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                        ret = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        ret = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                        ret = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                        ret = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                End Select
                Return ret
            End Function

            Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
                ' In Visual Basic both an empty string and Nothing compare equal to "", so either
                ' gives False.
                If strParam = "" Then
                    Return False
                Else
                    ' Otherwise the standard conversion applies: "True" or "False" in any letter
                    ' case, or a number, where zero is False. Any other text throws
                    ' InvalidCastException.
                    Return CType(strParam, Boolean)
                End If
            End Function

        End Class
    End Namespace


    Namespace DeviceManagement
        Public Class CDeviceManagementInfo

            Public Shared Function ConvertItem( _
              ByVal source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
            , ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

                ' dest is ByRef, so a newly created object also replaces the caller's Nothing
                ' variable.
                If dest Is Nothing Then dest = New CBackupDeviceManagementInfo

                With dest
                End With

                Return dest

            End Function

        End Class

    End Namespace

End Namespace
