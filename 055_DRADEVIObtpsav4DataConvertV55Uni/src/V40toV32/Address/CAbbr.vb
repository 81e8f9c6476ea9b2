' Converts DataObjectV40 CAbbr items and collections into their DataObjectV32 counterparts. Each
' public call is passed on, with its arguments unchanged, to the same-named method of
' DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr, and that method's result is returned. The
' class keeps no state, so its calls can be made in any order. Two private helpers read a send
' mode and turn a string into a Boolean, but no public member here calls them.
Imports DRADEVIO.bt.psa.v3

Namespace V40toV32.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DataObjectV32.Device.Address.CAbbrCollection
        Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' destList is passed on ByRef, so the callee can replace the caller's collection. The Integer
    ''' result comes straight back from the callee.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection _
                                    , ByRef destList As DataObjectV32.Device.Address.CAbbrCollection _
                                    , ByVal intStartIndex As Integer _
                                   ) As Integer
        Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Returns False only when WhatIsMySendMode reports NotRegistered. Every other mode falls
    ''' through Case Else and keeps the default of True.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV40.Device.Address.CAbbr) As Boolean
        Dim returnValue As Boolean = True

        Select Case source.WhatIsMySendMode()
            Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered _
            , DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered _
            , DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered
                returnValue = False
            Case Else
        End Select

        Return returnValue
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr _
                                    , ByRef dest As DataObjectV32.Device.Address.CAbbr _
                                  ) As DataObjectV32.Device.Address.CAbbr
        Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' An empty string gives False. Any other text goes to CBool, so "True" or "1" gives True, and
    ''' text such as "abc" throws InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If

    End Function

    Public Shared Function Convert(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DataObjectV32.Device.Address.CAbbrCollection
        Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV40.Device.Address.CAbbr) As DataObjectV32.Device.Address.CAbbr
        Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(source)
    End Function
End Class
End Namespace
