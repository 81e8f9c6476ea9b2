' Gives callers V34-to-V42 conversion of CAbbr address items and collections by forwarding each
' public call, with the same arguments, to the same-named shared method of
' DataConvertV42.UnityToUnity.V34toV42.Address.CAbbr. Results and edge-case behavior therefore
' come entirely from that class. The private IsEnableSendMode is the one member here with logic of
' its own.
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v4


Namespace V34toV42.Address
    <ComVisible(False)> _
    Public Class CAbbr

        '======================================================================
        '   Create Convert Item
        '======================================================================
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV42.Device.Address.CAbbrCollection
            ' The new V42 collection, including how empty or Nothing input is handled, is whatever
            ' the delegated CreateCollection produces.
            Return DataConvertV42.UnityToUnity.V34toV42.Address.CAbbr.CreateCollection(sourceList)
        End Function

        '======================================================================
        '   Convert item
        '======================================================================
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, _
                                                        ByRef destList As DataObjectV42.Device.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer
            ' Returns the delegate's count; destList and intStartIndex are forwarded unchanged, so
            ' the delegate decides which destination items get written.
            Return DataConvertV42.UnityToUnity.V34toV42.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV34.Device.Address.CAbbr) As Boolean
            ' The result starts as True, so any send mode not matched below, meaning every value
            ' other than NotRegistered, yields True.
            IsEnableSendMode = True
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
        End Function

        '======================================================================
        '   Convert item
        '======================================================================
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, _
                                                     ByRef dest As DataObjectV42.Device.Address.CAbbr) As DataObjectV42.Device.Address.CAbbr
            ' The returned V42 item comes from the delegated ConvertItem.
            Return DataConvertV42.UnityToUnity.V34toV42.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
