' Translates shared enum values from the V50 model to the V322 model.
Imports DataObjectV50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports ConvertedObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common


Namespace V50toV322.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V50 edit flag to the V322 member of the same name by explicit cases, so the result
    ''' does not depend on the two enums having matching numeric values. A value not listed falls
    ''' out of the Select without a Return, so the function returns the default (zero) value of the
    ''' V322 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50Common.CEnumDefine.EEditFlag) As ConvertedObjectV322.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV50Common.CEnumDefine.EEditFlag.Modified
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.Modified
            Case DataObjectV50Common.CEnumDefine.EEditFlag.Appended
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.Appended
            Case DataObjectV50Common.CEnumDefine.EEditFlag.Deleted
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV50Common.CEnumDefine.EEditFlag.Registered
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.Registered
            Case DataObjectV50Common.CEnumDefine.EEditFlag.NotRegistered
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV50Common.CEnumDefine.EEditFlag.OnError
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.OnError
            Case DataObjectV50Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
