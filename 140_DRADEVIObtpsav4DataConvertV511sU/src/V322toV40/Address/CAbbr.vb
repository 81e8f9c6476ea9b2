' Converts V322 address-book abbreviation entries, and collections of them, into their V40 form.
' Each public method passes its arguments unchanged to the same-named shared method in
' DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr and returns that
' method's result. The class holds no state, so its methods can be called in any order. Beside
' these wrappers sit two private helpers: one classifies an entry's send mode and one turns text
' into a Boolean.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine

Namespace V322toV40.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As V322.Device.Address.CAbbrCollection) As V40.Device.Address.CAbbrCollection
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.CreateCollection(sourceList))
        End Function
        ''' <summary>
        ''' destList is declared ByRef, so a caller passing a variable can see that variable
        ''' replaced if the delegated method assigns a new collection. The integer result is handed
        ''' back exactly as received.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V322.Device.Address.CAbbrCollection, _
                                              ByRef destList As V40.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex))

        End Function
        ''' <summary>
        ''' Gives False when the entry's send mode is SMB, FAX or IFax, and True for every other
        ''' send mode value.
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
        Public Shared Function ConvertItem(ByVal source As V322.Device.Address.CAbbr, ByRef dest As V40.Device.Address.CAbbr) As V40.Device.Address.CAbbr
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.ConvertItem(source, dest))
        End Function

        ''' <summary>
        ''' Blank text gives False, so CBool never sees it. VB string equality treats Nothing as "",
        ''' so a null string also gives False. Any other text goes to CBool: "True" and "false" in
        ''' any case convert, numeric text such as "0" gives False and "5" gives True, and text such
        ''' as "yes" throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return (False)
            Else
                Return CBool(strParam)
            End If
        End Function
        ''' <summary>
        ''' The compiler picks between the two Convert overloads by argument type: this one takes a
        ''' whole collection, and the next takes a single entry.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V322.Device.Address.CAbbrCollection) As V40.Device.Address.CAbbrCollection
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.Convert(sourceList))
        End Function
        Public Shared Function Convert(ByVal source As V322.Device.Address.CAbbr) As V40.Device.Address.CAbbr
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.Convert(source))
        End Function
    End Class

End Namespace
