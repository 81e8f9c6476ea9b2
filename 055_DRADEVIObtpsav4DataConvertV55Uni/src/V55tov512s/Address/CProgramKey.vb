' Converts V55 program key entries into V512s ones, one per input in the same order. Each target
' is default-initialised, then filled by a reflection-based property copy, then given the
' translated EditFlag.
Option Strict Off
Option Explicit On 
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V55tov512s.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV512s.Device.Address.CProgramKeyCollection
        Dim dataObjProgramKeyNV55Collection As DataObjectV512s.Device.Address.CProgramKeyCollection
        Dim DataObjProgramKeyNV55 As DataObjectV55.Device.Address.CProgramKey

        dataObjProgramKeyNV55Collection = New DataObjectV512s.Device.Address.CProgramKeyCollection

        For Each DataObjProgramKeyNV55 In sourceList
            dataObjProgramKeyNV55Collection.Add(Convert(DataObjProgramKeyNV55))
        Next
        Convert = dataObjProgramKeyNV55Collection
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey) As DataObjectV512s.Device.Address.CProgramKey
        Dim objDest As Object
        Dim dataObjProgramKeyNV55 As DataObjectV512s.Device.Address.CProgramKey

        dataObjProgramKeyNV55 = New DataObjectV512s.Device.Address.CProgramKey

        ' Defaults come first so that reflected values overwrite them and properties left uncopied
        ' keep them.
        dataObjProgramKeyNV55.SetDefault(True)

        'プロパティコピー
        objDest = dataObjProgramKeyNV55
        ' Runs before the EditFlag assignment, so the GetEditFlag result below replaces whatever
        ' the transfer wrote into EditFlag.
        CTransferByReflection.Transfer(source, objDest)

        'EditFlag
        dataObjProgramKeyNV55.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Convert = dataObjProgramKeyNV55
    End Function
End Class
End Namespace
