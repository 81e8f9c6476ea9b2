' Forwards V30-to-V42 address abbreviation conversion to the same-named methods of the
' UnityToUnity V30toV42 Address CAbbr class. Every argument and result passes through unchanged,
' so the conversion behaviour lives in that class. IsEnableSendMode alone has a local body: it
' classifies one V30 entry by its send mode.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V30toV42.Address
    ''' <summary>
    ''' アドレス情報のConvert
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.Address.CAbbr.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' destList is ByRef, so whatever collection the delegate leaves in it replaces the
        ''' caller's reference. The Integer result is the delegate's, unaltered.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' NotRegistered, None and GroupAbbr give False. Any other send mode reaches the Return
        ''' after the Select, so every mode not listed here counts as True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As Boolean
            Select Case (source.WhatIsMySendMode())
                Case CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case CEnumDefine.SendModeType.None
                    Return False
                Case CEnumDefine.SendModeType.GroupAbbr
                    Return False
                Case Else
            End Select
            Return True
        End Function
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class

End Namespace
