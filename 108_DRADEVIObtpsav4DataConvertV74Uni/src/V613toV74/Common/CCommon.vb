Namespace V613toV74.Common
    ''' <summary>共通項目変換クラス</summary>
    Public Class CCommon
        ''' <summary>編集フラグをコンバートする</summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            ' A source value with no Case below leaves result at zero, the default of the enum,
            ' whatever V74 member that is.
            Dim result As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            ' Mapping by member name keeps the result correct even if the two enums number their
            ' members differently.
            Select Case objEditFlag
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Executed
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Executed
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotExecute
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotExecute
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Edit
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.RD_Add
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.RD_Add
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.RD_Delete
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.RD_Delete
            End Select
            Return result

        End Function

    End Class
End Namespace
