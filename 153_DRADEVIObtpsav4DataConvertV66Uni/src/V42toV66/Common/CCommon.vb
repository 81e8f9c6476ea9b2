Imports DRADEVIO.bt.psa.v4
Namespace V42toV66.Common
  ''' <summary>
  ''' Shared helpers for converting common V4.2 values to V6.6.
  ''' </summary>
  Public Class CCommon
#Region "method"

    ''' <summary>
    ''' 編集フラグの変換
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag

      ' Values are mapped by name, not by numeric value, so the two enums may order their members
      ' differently. A value not listed falls through without a Return, and the function yields
      ' the V6.6 enum's zero value.
      Select Case objEditFlag
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.eEdited
          Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eEdited
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.eOriginalData
          Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eOriginalData
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.eRemovedData
          Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eRemovedData
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.eStored
          Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eStored
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.eUnconverted
          Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eUnconverted
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.eUnstored
          Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eUnstored
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.eUnsupported
          Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eUnsupported
      End Select
    End Function

#End Region

  End Class
End Namespace
