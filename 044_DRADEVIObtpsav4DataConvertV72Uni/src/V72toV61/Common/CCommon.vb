' Holds small shared helpers for the V72 to V61 conversion: a one-to-one enum mapping for edit
' flags and a string mapping for print function limits that depends on app options.
Namespace V72toV61.Common
  Public Class CCommon


    ''' <summary>
    ''' Each named V72 flag maps to the V61 flag of the same name. Any other value falls through to
    ''' the unassigned local, which returns the V61 enum's default zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV61.Device.Common.CEnumDefine.EEditFlag
      Dim objEditFlag61 As DataObjectV61.Device.Common.CEnumDefine.EEditFlag
      Select Case objEditFlag
          Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
              Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
          Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
              Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
          Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
              Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
          Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
              Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
          Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
              Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
              Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnError
          Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
              Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select
      Return objEditFlag61
    End Function

    ''' <summary>
    ''' Only the exact string "Off" is kept as "Off". Any other input, Nothing included, becomes
    ''' "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. For example,
    ''' "ColorOnly" with the option off gives "BlackOnly".
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV72toV61forPrint(source As String, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
      If "Off".Equals(source) Then
        Return "Off"
      Else
        If oAppOption.BulkFunctionConvertTrueIsColor Then
          Return "All"
        Else
          Return "BlackOnly"
        End If
      End If
    End Function
  End Class
End Namespace
