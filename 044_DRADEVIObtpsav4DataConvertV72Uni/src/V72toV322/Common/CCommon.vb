' Translates an edit-state flag from the V72 enumeration to the V322 enumeration member with the
' same name.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V72toV322.Common

    Public Class CCommon

        ' <summary>
        ' 編集フラグの値を取得する
        ' </summary>
        ' <param name="objEditFlag">編集フラグ</param>
        ' <returns>(DataObjectV322が持つ)編集フラグの値</returns>
        ' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObject.Device.Common.CEnumDefine.EEditFlag
            ' This variable is never assigned, so it holds the default value of the V322 enum.
            ' That value is what any V72 flag outside the seven listed cases returns.
            Dim _retValue As DataObject.Device.Common.CEnumDefine.EEditFlag
            ' Each listed member maps to its same-named counterpart. A member added to either enum
            ' needs a new case here, or it silently falls through to the default.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return _retValue
        End Function

    End Class

End Namespace
