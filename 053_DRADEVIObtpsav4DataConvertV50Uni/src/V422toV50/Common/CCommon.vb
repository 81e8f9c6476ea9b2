' Translates the V42.2 edit-state enum into the V50 enum that has the same member names, using one
' Case per member.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V422toV50.Common
    ''' <summary>
    ''' Convert class for Common class.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Get EditFlag.
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns>EditFlag.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            ' Each member maps to its namesake by name, not by numeric value, so differing
            ' underlying numbers in the two enums have no effect. A value that matches no Case
            ' leaves the Select and returns the default value of the V50 enum type.
            Select Case objEditFlag
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
