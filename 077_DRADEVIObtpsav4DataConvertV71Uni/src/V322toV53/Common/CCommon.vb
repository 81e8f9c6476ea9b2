' Maps V322 edit-state values onto their V53 equivalents and turns text flag values into Booleans,
' for use by the V322-to-V53 conversion classes.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine

Namespace V322toV53.Common
  ''' <summary>
  ''' 共通クラス
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CCommon


    ''' <summary>
    ''' 編集フラグの取得
    ''' </summary>
    ''' <param name="objEditFlag">予約項目群内の部分変換</param>
    ''' <returns>EEditFlag</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
      ' Each of the seven listed V322 members maps to the V53 member of the same name. Any other
      ' value leaves the Select without a Return, so the function yields the V53 enum's default
      ' (zero) value.
      Select Case objEditFlag
          Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
              Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
          Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
              Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
          Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
              Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
          Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
              Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
          Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
              Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
              Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
          Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
              Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select
    End Function

    ''' <summary>
    ''' An empty string gives False here, where CBool would throw. Because VB compares a Nothing
    ''' string as equal to "", a null input also gives False. Any other text goes through CBool:
    ''' "True" or "false" in any letter case and numeric text work, so "0" gives False and "1" gives
    ''' True. Text such as "Yes" throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
      If strParam = "" Then
        Return False
      Else
        Return CBool(strParam)
      End If
    End Function

  End Class
End Namespace
