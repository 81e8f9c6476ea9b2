' Converts V40 address abbreviations into V32 ones by forwarding each public call to the
' same-named converter class in DataConvertV40 and returning its result unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine

Namespace V40toV32.Address
Public Class CAbbr

#Region "Converter"

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
        ' Both the collection and single-entry conversions delegate, so handling of Nothing or
        ' empty input is that of the V40 converter.
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' CAbbrCollectionの変換処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' Returns False for the Box, NotRegistered and IFax send modes reported by WhatIsMySendMode
    ''' and True for every other mode.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As Boolean
        '#5_112_6 Start
        Select Case source.WhatIsMySendMode()
            Case SendModeType.Box, SendModeType.NotRegistered, SendModeType.IFax
                Return False
        End Select
        Return True
        '#5_112_6 End
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr

        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.ConvertItem(source, dest)

    End Function


    '#5_132 start
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' An empty string gives False without reaching CBool, and so does Nothing, since Visual
        ' Basic compares Nothing equal to "".
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts "True" or "False" in any case and numeric text, where nonzero is True;
            ' any other text throws InvalidCastException.
            Return CBool(strParam)
        End If
    End Function
    '#5_132 End


    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(source)

    End Function

#End Region

End Class
End Namespace
