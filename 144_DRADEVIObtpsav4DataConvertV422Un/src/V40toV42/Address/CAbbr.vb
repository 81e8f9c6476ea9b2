' Converts CAbbr address entries from the V40 to the V42 object model. Collection creation, moves
' into an existing collection, and single-item conversion are each handed to the same-named method
' under DataConvertV42.UnityToUnity.V40toV42.Address.CAbbr, and its result is returned unchanged.
' The ByRef destinations pass straight through. A private helper classifies a V40 entry by its
' send mode.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Namespace V40toV42.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As V40.Device.Address.CAbbrCollection) As V42.Device.Address.CAbbrCollection
            Return DataConvertV42.UnityToUnity.V40toV42.Address.CAbbr.CreateCollection(sourceList)
        End Function


        Public Shared Function MoveCollection(ByVal sourceList As V40.Device.Address.CAbbrCollection, ByRef destList As V42.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DataConvertV42.UnityToUnity.V40toV42.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Returns False when the entry's send mode is NotRegistered, and True for every other send
        ''' mode.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V40.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode

                Case V40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V40.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False

                Case Else
                    Return True

            End Select
        End Function

        Public Shared Function ConvertItem(ByVal source As V40.Device.Address.CAbbr, ByRef dest As V42.Device.Address.CAbbr) As V42.Device.Address.CAbbr
            Return DataConvertV42.UnityToUnity.V40toV42.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
