' Translates edit-state flags between the V41 and V63 data models for the conversion code.
' GetEditFlag matches each V41 flag by name in a Select Case and returns the V63 member of the
' same name. As a result, the mapping does not depend on the two enums sharing numeric values.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V41toV63.Common
    ''' <summary>
    ''' V41をV63へ変換するクラス
    ''' </summary>
    ''' <remarks>
    ''' 数値の型は変換しない
    ''' </remarks>
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグを取得する
        ''' </summary>
        ''' <param name="objEditFlag">対象オブジェクト</param>
        ''' <returns>編集フラグ</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag
            ' Seven flags are mapped one to one; for example, V41 Deleted becomes V63 Deleted. A
            ' flag added to either enum needs its own Case here.
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function


    End Class
End Namespace
