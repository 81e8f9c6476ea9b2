Namespace V421tov52.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V421 edit flag to the V52 member of the same name.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV52.Device.Common.CEnumDefine.EEditFlag
        ' A value not listed here falls through without a Return. The function then gives the
        ' enum's default (zero) value.
        Select Case objEditFlag
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Copy
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Copy
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Cut
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Cut
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Edit
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Paste
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Paste
        End Select
    End Function
End Class
End Namespace
