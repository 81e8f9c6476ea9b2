Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V72toV322.Common

    ''' <summary>
    ''' Helpers shared by the V72 to V322 conversions.
    ''' </summary>
    Public Class CCommon

        ' <summary>
        ' 編集フラグの値を取得する
        ' </summary>
        ' <param name="objEditFlag">編集フラグ</param>
        ' <returns>(DataObjectV322が持つ)編集フラグの値</returns>
        ' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObject.Device.Common.CEnumDefine.EEditFlag
            ' A value matched by no Case leaves this local at zero, so the enum's zero value is
            ' returned instead of raising an error.
            Dim _retValue As DataObject.Device.Common.CEnumDefine.EEditFlag
            ' Each value is mapped by name, not by number, so the result stays right even if the
            ' two enums number their members differently.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add
                    _retValue = DataObject.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Default
                    _retValue = DataObject.Device.Common.CEnumDefine.EEditFlag.Default
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modify
                    _retValue = DataObject.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Remove
                    _retValue = DataObject.Device.Common.CEnumDefine.EEditFlag.Remove
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.ListAdd
                    _retValue = DataObject.Device.Common.CEnumDefine.EEditFlag.ListAdd
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.ListModify
                    _retValue = DataObject.Device.Common.CEnumDefine.EEditFlag.ListModify
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.ListRemove
                    _retValue = DataObject.Device.Common.CEnumDefine.EEditFlag.ListRemove
            End Select
            Return _retValue
        End Function

    End Class

End Namespace
