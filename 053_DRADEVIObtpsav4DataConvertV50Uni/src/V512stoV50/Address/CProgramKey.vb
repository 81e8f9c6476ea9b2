' Converts program-key entries from the V512s objects into V50 objects by reflection. The
' collection overload passes every element, in source order and without filtering, through the
' item overload. The item overload applies defaults to a new V50 object, lets
' CTransferByReflection.Transfer fill it from the source, and then sets the edit flag through
' CCommon.GetEditFlag, so that assignment decides the final flag.
Option Strict On
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V512stoV50.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports System

Namespace V512stoV50.Address
Public Class CProgramKey

    Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKeyCollection _
                                                      ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection

        Dim source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey

        For Each source In sourceList
            destList.Add(Convert(source))
        Next

        Convert = destList

    End Function

    Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey _
                                             ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey

        Dim objDest As Object
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey

        ' Runs before Transfer, so values the transfer writes replace these defaults and untouched
        ' properties keep them.
        dest.SetDefault(True)

        objDest = dest
        CTransferByReflection.Transfer(source, objDest)

        '編集フラグ
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Convert = dest

    End Function

End Class
End Namespace
