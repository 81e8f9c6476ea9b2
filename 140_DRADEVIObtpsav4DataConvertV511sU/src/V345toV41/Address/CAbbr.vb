' Converts v345 abbreviated-address data to v41. Each public member passes its arguments unchanged
' to the member of the same name in DataConvertV41.UnityToUnity.V345toV41.Address.CAbbr and
' returns that result. Collection, move, item and clone-style conversion therefore behave exactly
' as that class does. The two private helpers are the only logic held here.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Namespace V345toV41.Address
Public Class CAbbr
#Region "Covert Collection"
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CAbbr.CreateCollection(sourceList)
    End Function
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' The count returned is the one the delegated MoveCollection reports. destList is passed
        ' on by reference, so any reassignment made there reaches this caller.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function
#End Region
#Region "Convert"

    ''' <summary>
    ''' Returns False for the RemoteFax, FaxOrScanOption and DeliveryType send modes, and True for
    ''' every other mode.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode
            Case SendModeType.RemoteFax, SendModeType.FaxOrScanOption, SendModeType.DeliveryType
                Return False
            Case Else
                Return True
        End Select
    End Function
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CAbbr.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' An empty string gives False, and so does Nothing, because VB compares Nothing as equal to
    ''' "". Any other text goes through the standard Boolean conversion: "True" gives True, "0"
    ''' gives False, and unrecognised text throws InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then Return False

        Return CType(strParam, Boolean)
    End Function
#End Region
#Region "ICloneable Convert"

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CAbbr.Convert(sourceList)
    End Function
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CAbbr.Convert(source)
    End Function

#End Region
End Class
End Namespace
