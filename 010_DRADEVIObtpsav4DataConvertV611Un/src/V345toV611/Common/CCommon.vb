Namespace V345toV611.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V345 edit flag to the V611 member of the same name. A value outside these seven
    ''' cases reaches End Function and returns the V611 enum's zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Both
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Both
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modify
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modify
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Compare
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Compare
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Clear
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Clear
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NonEdit
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NonEdit
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Ignore
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Ignore
        End Select

    End Function
End Class
End Namespace
