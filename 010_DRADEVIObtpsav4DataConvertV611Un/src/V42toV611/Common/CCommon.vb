Namespace V42toV611.Common
  Public Class CCommon

    ''' <summary>
    ''' 変換対象のObjectEditFlagをV61用に変換する
    ''' </summary>
    ''' <param name="objEditFlag">V4 Object.EditFlag</param>
    ''' <returns>V61 Object.EditFlag</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag _
                                       ) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag

      ' Each V42 flag maps to the V611 flag of the same name. A value with no Case reaches End
      ' Function and returns 0, the enum default. A member added to either enum therefore needs a
      ' Case here.
      Select Case objEditFlag
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NoEdit
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NoEdit
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Refresh
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Refresh
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Edit
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Edit
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Delete
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Add
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Scan
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Scan
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.None
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.None
      End Select


    End Function

  End Class
End Namespace
