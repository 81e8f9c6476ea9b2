' Maps edit-state flags from the V4.1 enum to the V3.4.5 enum by matching member names one by one
' rather than casting numbers. This keeps the mapping correct even if the two enums give a member
' different underlying values.
Namespace V41toV345.Common

    ''' <summary>
    ''' 共通データをConvertするクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EEditFlagのCConvert（V4.1 to V3.4.5）
        ''' </summary>
        ''' <param name="objEditFlag">変換元データ</param>
        ''' <returns>Convert後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            ' Never assigned, so it keeps the V3.4.5 enum's default (underlying value 0) and is
            ' returned only when no Case matches.
            Dim myEEditFlagV105 As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed flags returns at once; for example, V4.1 Deleted yields
            ' V3.4.5 Deleted. A value not listed here, such as an integer cast into the enum,
            ' drops through to the fallback.
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select


            ' Fallback for unmatched input: the zero value of the V3.4.5 enum is returned rather
            ' than an error being raised.
            Return myEEditFlagV105
        End Function
    End Class
End Namespace
