' Provides the device-management step of the Ver3.4 to Ver5211 conversion. It only makes sure a
' destination object exists and copies no data from the source.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataConvertV34
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V34tov5211.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V34toV42


Namespace V34tov5211.DeviceManagement

    '''<summary>
    '''DeviceInfo内の装置情報をVer5211に変換する処理を行うクラスです。
    '''</summary>
    '''<remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' データオブジェクトVer3.4のデータをデータオブジェクトVer5211に変換します.
        ''' </summary>
        ''' <param name="source">データオブジェクトVer3.4のデータ</param>
        ''' <param name="dest">変換後のデータオブジェクトVer5211.Noneの場合は新規にインスタンスを作成します.</param>
        ''' <returns>データオブジェクトVer5211に変換されたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As Backupv34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As Backupv5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As Backupv5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            '中身なし
            If dest Is Nothing Then
                ' dest is ByRef, so the caller's variable receives this new instance as well as
                ' the return value. An existing dest is returned untouched, and source is never
                ' read.
                dest = New Backupv5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest
        End Function
    End Class

End Namespace
