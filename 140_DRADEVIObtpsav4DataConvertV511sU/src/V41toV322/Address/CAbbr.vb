' Converts v4.1 address-book abbreviated entries to the v3.2.2 data objects. Every public member
' forwards unchanged to the same-named shared method of UnityToUnity.V41toV322.Address.CAbbr. The
' class also has two private helpers that work locally: one tests an entry's send mode and one
' turns a string into a Boolean. The Convert overloads accept either a whole collection or a
' single entry.
Imports v2 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports v2Bs = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports v4 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports v4bs = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V41toV322.Address
Public Class CAbbr
   
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Address.CAbbr.CreateCollection(sourceList)
    End Function
 
    ''' <summary>
    ''' destList is ByRef, so a list that the delegated method assigns replaces the caller's. The
    ''' Integer it returns is passed back unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' 対応している送信先形式かどうか
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As Boolean
        ' The three network scan modes give False. Any other value from WhatIsMySendMode falls
        ' through the Select and gives True.
        Select Case source.WhatIsMySendMode()
            Case v4bs.CEnumDefine.SendModeType.NetworkTwain, _
                 v4bs.CEnumDefine.SendModeType.NetworkISW, _
                 v4bs.CEnumDefine.SendModeType.NetworkTWAINandISW

                Return False
        End Select
        Return True
    End Function
    ''' <summary>
    ''' Because dest is ByRef, an object assigned by the delegated conversion also reaches the
    ''' caller's variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Address.CAbbr.ConvertItem(source, dest)
    End Function
   
    ''' <summary>
    ''' An empty string gives False. Any other string goes to CBool, which accepts "True" or "False"
    ''' in any case and numeric text. For example, "0" gives False and "1" gives True, while text
    ''' that cannot be converted raises InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In VB, Nothing compares equal to "", so a Nothing argument also returns False here
        ' instead of reaching CBool.
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function
    ''' <summary>
    ''' This overload takes the whole collection and returns the converted v3.2.2 collection built
    ''' by the delegated method.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Address.CAbbr.Convert(sourceList)
    End Function
    ''' <summary>
    ''' This overload converts a single entry and returns the object produced by the delegated
    ''' method.
    ''' </summary>
    Public Shared Function Convert(ByVal Source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Address.CAbbr.Convert(Source)

    End Function
End Class
End Namespace
