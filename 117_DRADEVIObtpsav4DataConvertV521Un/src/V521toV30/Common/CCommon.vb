' Maps each V521 edit flag onto the V30 edit flag of the same name, one case per flag. The Imports
' line lets DataObjectV521 be named without its full namespace, while the V30 types are written
' out in full.
Imports DRADEVIO.bt.psa.v4

Namespace V521toV30.Common
    ''' <summary>
    ''' Commonデータ変換クラス
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ(Σ4)を編集フラグ(Σ3)へ変換する
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグの状況(Σ4)</param>
        ''' <returns>編集フラグの状況(Σ3)</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ' The seven flags, from Modified to OnErrorDuplicate, each return the V30 member of
            ' the same name. A value outside them reaches End Select with no Return, so the
            ' function returns the V30 enum's default value of zero.
            Select Case objEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class

End Namespace
