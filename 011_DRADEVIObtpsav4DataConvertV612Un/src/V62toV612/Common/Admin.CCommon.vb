' Translates a V62 edit flag into the V612 flag of the same name, covering seven members.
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
    ' Matching is by member name, not numeric value. A V62 value outside these seven cases falls
    ' through, and the function returns the V612 enum's default (zero) value.
    Select Case objEditFlag
        Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
            Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
            Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
        Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
            Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
            Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
        Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
    End Select
  End Function

End Class
End Namespace
