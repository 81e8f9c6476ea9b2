Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common

Namespace V42toV63.Common
''' <summary>
''' Shared helpers for V42 to V63 conversion.
''' </summary>
Public Class CCommon
    ''' <summary>
    ''' Maps each V42 edit flag to the V63 member of the same name.
    ''' </summary>
    Public Shared Function GetEditFlag(objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag
        ' A value matching no case reaches the end without a Return, so the result is the V63
        ' enum's default value.
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
                Return CEnumDefine.EEditFlag.Add
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.No_Edit
                Return CEnumDefine.EEditFlag.No_Edit
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Update
                Return CEnumDefine.EEditFlag.Update
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete
                Return CEnumDefine.EEditFlag.Delete
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Update_Vaild
                Return CEnumDefine.EEditFlag.Update_Vaild
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnlySend
                Return CEnumDefine.EEditFlag.OnlySend
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnlyDelete
                Return CEnumDefine.EEditFlag.OnlyDelete
        End Select
    End Function

End Class
End Namespace
