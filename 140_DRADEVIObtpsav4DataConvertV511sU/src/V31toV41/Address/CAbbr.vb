' Forwards V31-to-V41 address abbreviation conversion to the class with the same name under
' DataConvertV41.UnityToUnity, passing every argument through unchanged and returning its result.
Namespace V31toV41.Address
  Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection) As v4.DataObjectV41.Device.Address.CAbbrCollection
      Return DataConvertV41.UnityToUnity.V31toV41.Address.CAbbr.CreateCollection(sourceList)
    End Function
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV41.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
      ' destList is passed on ByRef, so the callee can replace the collection the caller holds.
      Return DataConvertV41.UnityToUnity.V31toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' Returns True unless the source's send mode is NotRegistered.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As v3.DataObjectV31.Device.Address.CAbbr) As Boolean

      IsEnableSendMode = Not (source.WhatIsMySendMode() = v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                          OrElse source.WhatIsMySendMode() = v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                          OrElse source.WhatIsMySendMode() = v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered)
    End Function
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As v4.DataObjectV41.Device.Address.CAbbr) As v4.DataObjectV41.Device.Address.CAbbr
      ' dest is passed on ByRef, so a Nothing argument can come back filled in by the callee.
      Return DataConvertV41.UnityToUnity.V31toV41.Address.CAbbr.ConvertItem(source, dest)
    End Function
  End Class
End Namespace
