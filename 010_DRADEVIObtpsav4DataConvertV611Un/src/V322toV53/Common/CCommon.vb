' Helpers shared by the V322-to-V53 converters. GetEditFlag maps edit flags member by member.
' ChengeBoolean turns the string flags of V322 objects into Booleans and treats an empty or
' missing value as False.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device

Namespace V322toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' V322的枚举值转成V53的枚举值
        ''' </summary>
        '''<param name="objEditFlag"></param>
        ''' <returns></returns>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each known V322 flag maps to the V53 member of the same name.
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' A V322 value not listed above yields the V53 enum's zero value, the default of
                ' an uninitialised local, rather than an error.
                Case Else
                    Dim editFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
                    Return editFlag
            End Select
        End Function

        ''' <summary>
        ''' string型をboolean型に変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string compares equal to "", so a missing value also returns False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any case, and numeric text where nonzero
                ' means True. Any other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
