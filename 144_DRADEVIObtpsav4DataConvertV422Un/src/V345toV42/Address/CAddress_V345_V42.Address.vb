' Converts V345 address-book objects (CAbbr, CGroupAbbr and CProgramKey, singly or as collections)
' into their V42 counterparts. Each public member passes its arguments unchanged to the same-named
' member of the matching class under DataConvertV42.UnityToUnity.V345toV42.Address and returns
' that result. The conversion rules therefore live in that library, not here. None of the classes
' holds state, so the forwarders can be called in any order.
Option Strict On

Namespace V345toV42.Address


    ''' <summary>Unity V34 to Unity V42 Conv Abbr Class</summary>
    ''' <remarks>Unity V34 to Unity V42 Conv Abbr Class</remarks>
    Public Class CAbbr

        Public Shared Shadows Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is passed ByRef straight through, so if the called converter replaces the
        ''' collection, the caller's variable sees the new one; the returned Integer is whatever
        ''' that converter returns.
        ''' </summary>
        Public Shared Shadows Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection, _
                                                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection, _
                                                    ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Address.CAbbr.MoveCollection(sourceList, _
                                                                                                             destList, _
                                                                                                             intStartIndex)
        End Function

        ''' <summary>
        ''' Decides from WhatIsMySendMode alone: Ifax, Box and NotRegistered give False, and every
        ''' other send mode falls through to True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.Ifax, _
                     DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.Box, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select

            Return True
        End Function

        Public Shared Shadows Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Turns a text flag into a Boolean. An empty string gives False, and because VB string
        ''' comparison treats Nothing as equal to "", a Nothing argument also gives False without
        ''' reaching CBool.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text (for
                ' example "0" gives False and "1" gives True); any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

        Public Shared Shadows Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Address.CAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' Single-item overload of Convert, chosen over the collection overload by the argument's
        ''' type at compile time.
        ''' </summary>
        Public Shared Shadows Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Address.CAbbr.Convert(source)
        End Function

    End Class

    ''' <summary>Unity V34 to Unity V42 Conv Group Class</summary>
    ''' <remarks>Unity V34 to Unity V42 Conv Group Class</remarks>
    Public Class CGroupAbbr

        Public Shared Shadows Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Address.CGroupAbbr.Convert(sourceList)
        End Function
        Public Shared Shadows Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Address.CGroupAbbr.Convert(source)
        End Function

    End Class

    'V34以外のバージョンの処理　デバイスにプログラムキーが存在する場合を考慮し作成日下の処理を追加する
    Public Class CProgramKey

        ''' <summary>
        ''' The two Convert overloads convert either a whole program-key collection or a single key;
        ''' which one runs is fixed at compile time by the argument type.
        ''' </summary>
        Public Shared Shadows Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Address.CProgramKey.Convert(sourceList)
        End Function

        Public Shared Shadows Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Address.CProgramKey.Convert(source)
        End Function

    End Class

End Namespace
