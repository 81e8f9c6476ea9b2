' Holds helpers shared by the V322-to-V53 converters. One maps each V322 edit flag to the V53 flag
' of the same name. The other turns the string-typed flags of V322 objects into Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V322toV53.Common
  ''' <summary>
  ''' Common の変換用クラス(Common名前空間)
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CCommon

    ''' <summary>
    ''' EEditFlagをV5.3用に変換する
    ''' </summary>
    ''' <param name="objEditFlag">変換前EnmEditFlag</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
      ' Each listed member maps to the V53 member of the same name. Any other value reaches Case
      ' Else, where no Return runs, so the function yields the default value of the V53 enum.
      Select Case objEditFlag
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        Case Else
      End Select
    End Function

    ''' <summary>
    ''' 文字列を Boolean 型に変換する
    ''' </summary>
    ''' <param name="strParam">文字列</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
      '文字列が空かどうか判定
      If strParam = "" Then
        '空の場合は、そもそも型変換ができないのでFalseとする 
        Return False
      Else
        ' CBool accepts "True" or "False" in any letter case, and numeric text, where "0" gives
        ' False and any other number gives True. Other text throws InvalidCastException. A Nothing
        ' string compares equal to "" in VB, so it returns False above.
        Return CBool(strParam)
      End If
    End Function

  End Class

End Namespace
