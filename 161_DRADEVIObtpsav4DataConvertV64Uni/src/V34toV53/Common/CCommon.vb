' Shared helpers for the V34-to-V53 converters. One maps a V34 edit flag to the V53 flag of the
' same name, and the other turns the string flags of the V34 model into Booleans.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V34toV53.Common
	''' <summary>
	''' Convert correlation class in CEnumDefine().
	''' </summary>
	''' <remarks>
	''' </remarks>
  Public Class CCommon

    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) _
                                          As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

      ' Each handled V34 flag maps to the same-named V53 member. A value that matches no case
      ' leaves the Select without a Return, so the function yields the default value of the V53
      ' enum type, which is zero.
      Select Case objEditFlag
        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
      End Select

    End Function

    ' String→Boolean変換
  Public Shared Function ChengeBoolean(ByVal strParam As String) _
                                       As Boolean
    ' Under VB string comparison Nothing equals the empty string, so both Nothing and an empty
    ' value give False. Any other text goes to CBool, which accepts True or False in any letter
    ' case and numeric text (zero is False, other numbers True), and throws InvalidCastException
    ' for anything else.
    If strParam = "" Then
      Return False
    Else
      Return CBool(strParam)
    End If

  End Function

  End Class
End Namespace
