' Maps an edit-state flag from the V401 device data model onto the equally named flag of the V42
' model, so converters can carry an item's edit state across versions. The single shared function
' keeps no state and can be called in any order. Matching is by member name, so the two enums may
' give the same state different numeric values.
Option Strict On
Namespace V401toV42.Common
    ''' <summary>
    ''' DataConvertV422クラス　internal関数群 [共通]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' 変換元　編集フラグ返還処理
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns>変換後編集フラグ</returns>
        ''' <remarks>[2012/03/008]編集</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            ' Stays at the enum's default, zero, when no Case below matches the input.
            Dim objReturn As DataObjectV42.Device.Common.CEnumDefine.EEditFlag

            '編集フラグの変換処理
            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return objReturn
        End Function
    End Class
End Namespace
