Namespace V23toV322.Common
  ''' <summary>
  ''' Unity Common class.
  ''' </summary>
  Public Class CCommon

    ''' <summary>
    ''' Create new DataObjectV322 EditFlag.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
      ' Members are matched by name, so the mapping holds even if the two enums number them
      ' differently.
      Select Case objEditFlag
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Add
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Add
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Delete
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Delete
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Edit_AUTO
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Edit_AUTO
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Edit_HOMEPAGE
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Edit_HOMEPAGE
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Edit_LETTER
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Edit_LETTER
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Edit_MANUAL
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Edit_MANUAL
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Edit_NONE
          ' There is no Case Else, so any other value falls through and the function returns zero,
          ' the V322 enum's default, without raising an error.
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Edit_NONE
      End Select
    End Function
    ''' <summary>
    ''' Convert string value to Boolean ("" is False).
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
      ' A Nothing string also equals "" in Visual Basic, so it returns False too.
      If strParam = "" Then
        Return False
      Else
        ' CBool accepts "True"/"False" and numbers, for example "0" gives False and "5" gives
        ' True, while other text throws InvalidCastException.
        Return CBool(strParam)
      End If
    End Function
  End Class
End Namespace
