' Exposes the V40-to-V32 abbreviated address conversions in this namespace. The collection, move
' and item conversions and both Convert overloads pass their arguments straight to the matching
' shared method of the DataConvertV40 UnityToUnity converter and return its result unchanged. Two
' private helpers decide send-mode eligibility and parse text flags without delegating.
Namespace V40toV32.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
        Dim destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection

        ' The whole collection is built by the delegate, so this method adds no filtering of its
        ' own.
        destList = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.CreateCollection(sourceList)

        Return destList
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        ' destList is passed through as received, and the count returned is whatever the delegate
        ' reports.
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function

#Region "êßî‘ÅEïœä∑îªíË"

    '################################################################
    '##### êßî‘
    '##### ï]âø	IsEnableSendMode
    '#####		îªíË
    '################################################################
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As Boolean
        ' Returns False when the abbreviation reports send mode None or NotRegistered, and True
        ' for every other mode.
        Select Case source.WhatIsMySendMode()
            Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.None, _
                DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.None, _
                DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered
                'SMBëóêM 4 Ç©Ç¬ âBÇµÉpÉXìoò^ 11 Ç©Ç¬ USBÉÅÉÇÉäè„èëÇ´ 12
                IsEnableSendMode = False
            Case Else
                IsEnableSendMode = True
        End Select
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr, _
                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr

        ' The item conversion and its ByRef target are both handed to the delegate unchanged.
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' An empty string gives False, and Nothing also does, since it compares equal to "" in VB;
    ''' other text goes through CBool, which accepts "True", "False" or a number and throws
    ''' InvalidCastException otherwise.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            ChengeBoolean = False
        Else
            ChengeBoolean = CBool(strParam)
        End If
    End Function
#End Region

    ''' <summary>
    ''' The collection overload and the single-item overload below each forward to the delegate
    ''' overload with the same argument type.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(source)
    End Function
End Class
End Namespace
