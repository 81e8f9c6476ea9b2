Namespace V53toV32.Common
  Public Class CCommon

#Region "Convert CEditFlag from Source to New"

    ''' <summary>
    ''' Maps each V53 edit flag to the V32 flag of the same name.
    ''' </summary>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
      Dim _ReturnValue As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

      ' A value with no case here returns the zero value of the V32 enum.
      Select Case objEditFlag
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.[New]
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.[New]
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Changed
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Changed
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.None
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotSet
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotSet
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotSupport
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotSupport
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OverLimit
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OverLimit
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Original
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Original
      End Select
      Return _ReturnValue
    End Function

#End Region

  End Class
End Namespace
