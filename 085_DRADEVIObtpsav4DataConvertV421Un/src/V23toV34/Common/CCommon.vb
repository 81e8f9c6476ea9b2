Imports DRADEVIO.BT.PSA
Imports DRADEVIO.BT.PSA.V4.DataObjectV34
Imports DRADEVIO.BT.PSA.V2.DataObjectV23


Namespace V23toV34.Common
  Public Class CCommon

    ''' <summary>
    ''' 編集状況区分に合ったデータに変換
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag

      ' Each V23 edit flag maps to the V34 value of the same name. A value not listed here falls
      ' out of the Select, and the function then returns the V34 enum's zero value.
      Select Case objEditFlag
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Add
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Copy
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Copy
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Default
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Default
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Delete
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Edit
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Edit
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.None
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Changing
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Changing
      End Select

    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

      ' In Visual Basic, comparing with "" is also true for Nothing, so both empty and Nothing
      ' give False rather than reaching CBool. Any other text goes to CBool, which accepts "True",
      ' "False" and numeric strings and throws InvalidCastException on anything else.
      If strParam = "" Then
        Return False
      Else
        Return CBool(strParam)
      End If

    End Function
  End Class
End Namespace
