' Maps a V53 edit flag onto the V32 edit flag of the same name, with one Select Case branch per
' value.
Namespace V53toV32.Common
  Public Class CCommon

#Region "Convert CEditFlag from Source to New"

    ''' <summary>
    ''' Appended, Modified and Registered map to their V32 namesakes. Any other value matches no
    ''' Case, so _ReturnValue keeps the default value of the V32 enum, and that value is returned.
    ''' </summary>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
      Dim _ReturnValue As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

      Select Case objEditFlag
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
          _ReturnValue = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
      End Select
      Return _ReturnValue
    End Function

#End Region

  End Class
End Namespace
