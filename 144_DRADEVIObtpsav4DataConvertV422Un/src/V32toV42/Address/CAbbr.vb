' Forwards conversion of address abbreviation entries from the v3 data model to the v4.2 model to
' the V32toV42 CAbbr class under v4.DataConvertV42.UnityToUnity. Each public method passes its
' arguments straight through and returns that class's result, so callers in this namespace keep a
' local entry point. The one method with its own logic is a private test that sorts a v3 entry by
' its send mode.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine

Namespace V32toV42.Address

    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.Address.CAbbrCollection) As DataObjectV42.Device.Address.CAbbrCollection
            Return v4.DataConvertV42.UnityToUnity.V32toV42.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is passed ByRef, so the forwarded call can update the caller's collection or
        ''' replace it; the integer result is whatever that call returns.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                               ByRef destList As DataObjectV42.Device.Address.CAbbrCollection, _
                                               ByVal intStartIndex As Integer) As Integer
            Return v4.DataConvertV42.UnityToUnity.V32toV42.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Returns False when the entry's send mode is GroupAbbr or NotRegistered, and True for
        ''' every other send mode.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As v3.DataObjectV32.Device.Address.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode()

                Case v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.GroupAbbr, _
                    v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False

                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' dest is forwarded ByRef, so an object the forwarded call creates reaches the caller's
        ''' variable as well as the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.Address.CAbbr, Optional ByRef dest As DataObjectV42.Device.Address.CAbbr = Nothing) As DataObjectV42.Device.Address.CAbbr
            Return v4.DataConvertV42.UnityToUnity.V32toV42.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class

End Namespace
