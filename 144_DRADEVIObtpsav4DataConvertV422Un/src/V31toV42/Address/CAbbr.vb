' Converts V3.1 abbreviated-address data to the V4.2 form by passing each call to the same-named
' class in DataConvertV42.UnityToUnity.V31toV42.Address and returning its result as it comes back.
' Building a collection, merging from a start index and converting a single item all happen in
' that class. The only logic held here is the private send-mode check.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address

Namespace V31toV42.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef, so the delegated MoveCollection can replace the caller's collection
        ''' reference. The Integer it returns is passed back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Returns False for the Fax, BOX and NotRegistered send modes, and True for every other
        ''' value of WhatIsMySendMode.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.Fax, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.BOX, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
