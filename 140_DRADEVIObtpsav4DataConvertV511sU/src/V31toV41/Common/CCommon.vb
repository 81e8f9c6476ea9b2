Namespace V31toV41.Common
  Public Class CCommon
    'v3のEditFlagをv4で返す
    Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
      ' Each V31 flag maps to the V41 member of the same name. A value not listed falls out of the
      ' Select, so the function returns the enum's zero value.
      Select Case objEditFlag
        Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.none
          Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.none
        Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.normal
          Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.normal
        Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.add
          Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.add
        Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.edit
          Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.edit
        Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.reserve
          Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.reserve
        Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.delete
          Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.delete
        Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.deleted
          Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.deleted
      End Select
    End Function

    ''' <summary>
    ''' Only empty text is special-cased. Other text goes through Visual Basic's String-to-Boolean
    ''' conversion, so "True" and "False" parse and other text throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
      ' In Visual Basic a Nothing string equals "", so Nothing also returns False.
      If strParam = "" Then
        Return False
      Else
        Return strParam
      End If
    End Function

  End Class
End Namespace
