' Translates an edit-state flag from the V53 enum to the V32 enum member by member, so converted
' records keep their Modified, Appended, Deleted, Registered, NotRegistered, OnError or
' OnErrorDuplicate state; the track and user converters call it for each item's EditFlag.
Namespace V53toV32.Common
  Public Class CCommon

#Region "Convert CEditFlag from Source to New"

    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
      Dim _ReturnValue As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

      Select Case objEditFlag
          Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
              Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
          Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
              Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
          Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
              Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
          Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
              Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
          Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
              Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
              Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
          Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
              Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select
      ' Reached only for a V53 flag not listed above; the local was never assigned, so the V32
      ' enum's default value is returned instead of an error.
      Return _ReturnValue
    End Function

#End Region

  End Class
End Namespace
