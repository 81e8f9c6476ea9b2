' Translates the edit-state flag of a V512s record into the matching V74 flag through one
' stateless shared function. Values are matched member by member rather than cast, so the two
' enums need not share numeric values.
Namespace V512stoV74.Common
    Public Class CCommon

        ''' <summary>
        ''' EditFlagの変換処理
        ''' </summary>
        ''' <param name="objEditFlag">変換前EditFlag</param>
        ''' <returns>変換後EditFlag</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) _
                                                                   As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            ' New on an enum yields its zero value, and that value is returned for any source
            ' value not listed below.
            Dim objReturn As New DataObjectV74.Device.Common.CEnumDefine.EEditFlag()

            ' Each of the seven known flags maps to the V74 member of the same name, for example
            ' Deleted to Deleted and OnErrorDuplicate to OnErrorDuplicate, and returns at once.
            Select Case (objEditFlag)
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return objReturn
        End Function

    End Class
End Namespace
