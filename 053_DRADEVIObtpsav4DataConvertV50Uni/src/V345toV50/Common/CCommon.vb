' Translates a V345 edit-state flag into the V50 flag of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V345toV50.Common
    Public Class CCommon

        ''' <summary>
        ''' data compare flag(update)
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' Each member is matched by name in its own Case rather than converted by number, so
            ' the two enums need not share underlying values. A value outside the seven listed
            ' cases leaves the function without a Return. Visual Basic then returns the default of
            ' the V50 enum, which is the member with value zero if there is one.
            Select Case objEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
