Namespace V34toV345.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V34 edit flag to the V345 flag of the same name. A value outside these seven cases
    ''' matches no Case, so the function returns the enum's default (zero) value rather than an
    ''' explicit Unknown.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Del
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Del
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Edit
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.EditCopyToFav
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.EditCopyToFav
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.EditMoveToFav
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.EditMoveToFav
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.EditMoveToNormal
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.EditMoveToNormal
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Unknown
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Unknown
        End Select
    End Function
End Class
End Namespace
