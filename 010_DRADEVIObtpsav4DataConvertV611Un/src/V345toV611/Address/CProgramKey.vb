' Converts V345 program-key entries into V611 ones, in source order. Each entry gets defaults, is
' then copied by reflection, and finally gets its mapped edit flag.
Namespace V345toV611.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CProgramKeyCollection) As DataObjectV611.Device.Address.CProgramKeyCollection

        Dim desetList As New DataObjectV611.Device.Address.CProgramKeyCollection

        For Each src As DataObjectV345.Device.Address.CProgramKey In sourceList
            desetList.Add(CProgramKey.Convert(src))
        Next

        Return desetList

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CProgramKey) As DataObjectV611.Device.Address.CProgramKey

        Dim dest As New DataObjectV611.Device.Address.CProgramKey()
        Dim convertObject As Object


        dest.SetDefault(True)

        convertObject = CType(dest, Object)
        ' The transfer runs after SetDefault, so members it does not write keep their defaults.
        ' The edit flag is set afterwards, so the mapped value wins.
        CTransferByReflection.Transfer(source, convertObject)

        dest.EditFlag = V345toV611.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
