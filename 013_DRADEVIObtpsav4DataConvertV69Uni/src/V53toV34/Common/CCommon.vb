' Maps the V53 edit-state enumeration onto the V34 one member by member, so a record keeps the
' same status after conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Namespace V53toV34.Common
    Public Class CCommon

        ''' <summary>
        ''' Each listed V53 member returns the V34 member of the same name; the match is by name, so
        ''' the numeric values of the two enums play no part.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                ' OnError and OnErrorDuplicate stay separate states in V34, so a duplicate error
                ' can still be told apart from other errors after conversion.
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
