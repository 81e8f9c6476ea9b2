' Holds conversion helpers shared by the V72-to-V345 converters. Its one method maps the V72
' edit-flag enum to the V345 enum member of the same name.
Namespace V72toV345.Common

    ''' <summary>
    ''' 共通変換メソッドを格納するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EditFlagの変換を行う
        ''' </summary>
        ''' <param name="objEditFlag">変換元のEditFlag</param>
        ''' <returns>変換後のEditFlag</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            Dim objRet As DataObjectV345.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven known flags maps by name rather than by numeric value, so the two
            ' enums need not number their members alike.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only for a value outside the seven cases. objRet is never assigned, so the
            ' default zero value of the V345 enum is returned and no error is raised.
            Return objRet
        End Function

    End Class

End Namespace
