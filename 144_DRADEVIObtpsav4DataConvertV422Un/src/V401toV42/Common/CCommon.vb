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
            ' No initial value is set. An input with no matching Case, including an undefined
            ' numeric value, returns the V42 enum's zero value instead of raising an error.
            Dim objReturn As DataObjectV42.Device.Common.CEnumDefine.EEditFlag

            '編集フラグの変換処理
            Select Case objEditFlag
                ' Members are matched by name, not by their underlying numbers, so the two enums
                ' may number them differently. A member added to the V401 enum needs its own Case
                ' here, or it silently maps to the zero value.
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Add
                    '追加
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Del
                    '削除
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Del
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Rep
                    '変更
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Rep
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.FSnd
                    '初期化
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.FSnd
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.MDel
                    '複数削除
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.MDel
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.MRep
                    '複数変更
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.MRep
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.ArRep
                    '配列要素入れ替え
                    objReturn = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.ArRep
            End Select

            Return objReturn
        End Function
    End Class
End Namespace
