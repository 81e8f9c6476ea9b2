' Shared helpers for the V23 to V322 conversion: one maps edit-state flags between the two
' versions' enums, the other turns stored text into a Boolean.
Namespace V23toV322.Common
  ''' <summary>
  ''' Unity Common class.
  ''' </summary>
  Public Class CCommon

    ''' <summary>
    ''' Create new DataObjectV322 EditFlag.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
      ' Each of the seven V23 flags maps to the V322 member of the same name, so the mapping holds
      ' even if the two enums number their members differently. Any other value matches no Case,
      ' and the function then returns the V322 enum's default value, zero.
      Select Case objEditFlag
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
      End Select
    End Function
    ''' <summary>
    ''' Convert string value to Boolean ("" is False).
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
      ' In Visual Basic a Nothing string also compares equal to "", so Nothing returns False too.
      ' Otherwise CBool accepts "True" or "False" in any letter case, and numeric text where "0"
      ' gives False and "2" gives True. Any other text throws InvalidCastException.
      If strParam = "" Then
        Return False
      Else
        Return CBool(strParam)
      End If
    End Function
  End Class
End Namespace
