' Converts V5.3 program key entries into V3.2 ones, one for one and in source order, by setting
' defaults, copying values through CTransferByReflection.Transfer and then mapping the edit flag.
Option Strict On
Option Explicit On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Namespace V53toV322.Address	
Public Class CProgramKey

#Region "Convert"

    ''' <summary>
    ''' Convert
    ''' </summary>
    ''' <remarks>V5 ProgramKey > V3.2 ProgramKey</remarks>
    Public Shared Function Convert( _
        ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection _
        ) _
                         As DataObjectV322.Device.Address.CProgramKeyCollection

        Dim _CProgramKeyList As New DataObjectV322.Device.Address.CProgramKeyCollection
        For Each obj As DataObjectV53.Device.Address.CProgramKey In sourceList
            _CProgramKeyList.Add(Convert(obj))
        Next
        Return _CProgramKeyList

    End Function

    ''' <summary>
    ''' Convert
    ''' </summary>
    ''' <returns>V3.2 ProgramKey</returns>
    ''' <remarks>V5.3 ProgramKey > V3.2 ProgramKey</remarks>
    Public Shared Function Convert( _
        ByVal source As DataObjectV53.Device.Address.CProgramKey _
        ) _
                         As DataObjectV322.Device.Address.CProgramKey

        Dim _CProgramKey As New DataObjectV322.Device.Address.CProgramKey

        ' Defaults come first, so any property the transfer leaves unassigned keeps its V3.2
        ' default.
        _CProgramKey.SetDefault(True)

        CTransferByReflection.Transfer(source, CType(_CProgramKey, Object))

        ' Assigned after the transfer so that the mapped V3.2 edit flag replaces whatever the
        ' transfer wrote.
        _CProgramKey.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return _CProgramKey

    End Function

#End Region
End Class
End Namespace
