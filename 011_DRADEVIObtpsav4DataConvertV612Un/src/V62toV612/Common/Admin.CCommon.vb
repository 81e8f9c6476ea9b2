Namespace V62toV612.Common
''' <summary>
''' Common assign value
''' </summary>
''' <remarks></remarks>
Public Class CCommon
  ''' <summary>
  ''' Convert EEditFlag from version 62 to 612
  ''' </summary>
  ''' <param name="objEditFlag">Edit flag in version 62</param>
  ''' <returns>Edit flag in version 612</returns>
  ''' <remarks>SDK-SPS V6.1.1</remarks>
  Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV62.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
    ' Each V62 flag maps to the V612 flag of the same name. A value not listed falls out of the
    ' Select, and the function then returns the enum's default value of zero.
    Select Case objEditFlag
      Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Inserted
        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Inserted
      Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.DeleteInsertedRow
        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.DeleteInsertedRow
      Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Edited
        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Edited
      Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
      Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Copied
        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Copied
      Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Imported
        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Imported
      Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ImportNotSaved
        Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.ImportNotSaved
    End Select
  End Function

End Class
End Namespace
