Imports CV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports CV66s = DRADEVIO.bt.psa.v4.DataObjectV66s

Namespace V66stoV74.Common
''' <summary>
''' Shared helpers for the V66s to V74 conversion.
''' </summary>
Public Class CCommon

    ''' <summary>
    ''' V66s -> V74 変換メソッド
    ''' </summary>
    ''' <param name="objEditFlag">変換元の編集フラグ</param>
    ''' <returns>変換した値</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As CV66s.Device.Common.CEnumDefine.EEditFlag) As CV74.Device.Common.CEnumDefine.EEditFlag

        Dim objResult As CV74.Device.Common.CEnumDefine.EEditFlag

        ' Each V66s edit flag maps to the V74 member of the same name. A value outside the seven
        ' listed leaves objResult unassigned, so the enum's zero value is returned.
        Select Case objEditFlag
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.Add
                objResult = CV74.Device.Common.CEnumDefine.EEditFlag.Add
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.Change
                objResult = CV74.Device.Common.CEnumDefine.EEditFlag.Change
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.Delete
                objResult = CV74.Device.Common.CEnumDefine.EEditFlag.Delete
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.NonAssign
                objResult = CV74.Device.Common.CEnumDefine.EEditFlag.NonAssign
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.SeqDelete
                objResult = CV74.Device.Common.CEnumDefine.EEditFlag.SeqDelete
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.SeqInsert
                objResult = CV74.Device.Common.CEnumDefine.EEditFlag.SeqInsert
            Case CV66s.Device.Common.CEnumDefine.EEditFlag.SeqInsertPassword
                objResult = CV74.Device.Common.CEnumDefine.EEditFlag.SeqInsertPassword
        End Select

        Return objResult

    End Function

End Class
End Namespace
