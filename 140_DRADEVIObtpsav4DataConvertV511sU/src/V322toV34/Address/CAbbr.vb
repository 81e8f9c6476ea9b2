Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports System.Collections.ObjectModel

Namespace V322toV34.Address

    ''' <summary>
    ''' Abbreviated dial entries from V322 to V34. Unlike the other wrappers, MoveCollection loops
    ''' here, while item conversion still goes to DataConvertV34.
    ''' </summary>
    Public Class CAbbr

#Region "Public method"

        ''' <summary>
        ''' Create the collection.
        ''' </summary>
        ''' <param name="sourceList">Source of the collection.</param>
        ''' <returns>Destination collection.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection _
            ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' Move the collection.
        ''' </summary>
        ''' <param name="sourceList">Source of the collection.</param>
        ''' <param name="destList">Destination of the collection.</param>
        ''' <param name="intStartIndex">Start index.</param>
        ''' <returns>Next start index if necessary.</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
                ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection, _
                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer) As Integer

            Dim intIndex As Integer
            intIndex = intStartIndex

            ' A Nothing sourceList throws here. Each item gets a fresh Nothing dest, passed ByRef
            ' so ConvertItem can fill it.
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr In sourceList
                Dim valDest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr = Nothing
                ' Items that ConvertItem rejects by returning Nothing are skipped, not added.
                If ConvertItem(item, valDest) IsNot Nothing Then destList.Add(valDest)
                ' Counted for every source item, converted or not. Example: start 5 with 3 items
                ' and one rejected returns 8, while destList gains only 2.
                intIndex += 1
            Next

            Return intIndex
        End Function

        ''' <summary>
        ''' Check the SendMode whether link from Abbr. 
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <returns>If link from Abbr return false.</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr) As Boolean

            Dim blnEnable As Boolean
            '・SendScanで指定可能第Sendmode
            Select Case source.WhatIsMySendMode
                ' Only these three send modes give False. Every other mode, including any member
                ' added to the enum later, gives True.
                Case DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    blnEnable = False
                Case Else
                    blnEnable = True
            End Select

            Return blnEnable

        End Function

        ''' <summary>
        ''' Convert the item.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <param name="dest">Destination item.</param>
        ''' <returns>Destinaion item if it's converted. Otherwise return null.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr _
            ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr

            ' MoveCollection depends on a Nothing result here to leave the item out of the
            ' destination list.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.Address.CAbbr.ConvertItem(source, dest)

        End Function

#End Region


    End Class

End Namespace
