' Converts V322 address-book abbreviation entries and their collections into the V41 model. It
' does this by forwarding calls to the DataConvertV41 UnityToUnity V322toV41 Address CAbbr class
' and returning its results. The class is stateless. It also carries a private send-mode check
' with the same rule as the V40 converter.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine

Namespace V322toV41.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As V322.Device.Address.CAbbrCollection) As V41.Device.Address.CAbbrCollection
            Return (DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V322toV41.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' destList is ByRef, so a collection assigned by the delegated call reaches the caller.
        ''' The integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V322.Device.Address.CAbbrCollection, _
                                              ByRef destList As V41.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return (DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V322toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex))

        End Function

        ''' <summary>
        ''' Gives False for the SMB, FAX and IFax send modes and True for every other mode. For
        ''' example, an entry whose send mode is FAX gives False.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V322.Device.Address.CAbbr) As Boolean
            Dim revval As Boolean
            Select Case (source.WhatIsMySendMode())
                Case SendModeType.SMB, SendModeType.FAX, SendModeType.IFax
                    revval = False
                Case Else
                    revval = True
            End Select

            Return (revval)
        End Function
        ''' <summary>
        ''' dest is ByRef here, unlike the user converters, so a replacement object from the
        ''' delegated call can reach the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V322.Device.Address.CAbbr, ByRef dest As V41.Device.Address.CAbbr) As V41.Device.Address.CAbbr
        Return (DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V322toV41.Address.CAbbr.ConvertItem(source, dest))
    End Function
    End Class

End Namespace
