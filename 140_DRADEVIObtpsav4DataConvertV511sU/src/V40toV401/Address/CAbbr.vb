' Converts CAbbr address entries from V40 to V401. Collection and item calls are forwarded to
' DataConvertV401.UnityToUnity.V40toV401.Address.CAbbr. A private check, IsEnableSendMode,
' classifies an entry by the send mode it reports.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device

Namespace V40toV401.Address

    ''' <summary>Abbr Information</summary>
    Public Class CAbbr


        ''' <summary>
        '''  Create Collection
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DataObjectV401.Device.Address.CAbbrCollection
            Return DataConvertV401.UnityToUnity.V40toV401.Address.CAbbr.CreateCollection(sourceList)
        End Function

        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DataObjectV401.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' intStartIndex and the Integer result pass through as given.
            Return DataConvertV401.UnityToUnity.V40toV401.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

#Region " ConvertAbbrInfo "

        Private Shared Function IsEnableSendMode( _
            ByVal source As DataObjectV40.Device.Address.CAbbr _
        ) As Boolean

            ' Asks the entry for its send mode once. Fax and NotRegistered give False and every
            ' other mode gives True, so a newly added V40 mode counts as enabled unless it is
            ' listed here. For example, a Fax entry returns False.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.Fax, _
                    DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select

            Return True

        End Function


        Public Overloads Shared Function ConvertItem( _
                    ByVal source As DataObjectV40.Device.Address.CAbbr, _
                    ByRef dest As DataObjectV401.Device.Address.CAbbr _
                    ) As DataObjectV401.Device.Address.CAbbr

            ' Converts one entry, forwarding source and dest to the delegate.
            Return DataConvertV401.UnityToUnity.V40toV401.Address.CAbbr.ConvertItem(source, dest)
        End Function

#End Region

    End Class

End Namespace
