' Converts V31 program-key entries to V30 ones, singly or per collection, by setting V30 defaults,
' handing both objects to CTransferByReflection.Transfer and then mapping EditFlag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports Obj = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports Obj30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Common

Namespace V31toV30.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As Obj.CProgramKeyCollection) As Obj30.CProgramKeyCollection

            Dim result As New Obj30.CProgramKeyCollection

            For Each source As Obj.CProgramKey In sourceList

                result.Add(Convert(source))

            Next

            Return result

        End Function
        Public Shared Function Convert(ByVal source As Obj.CProgramKey) As Obj30.CProgramKey

            Dim dest As New Obj30.CProgramKey
            dest.SetDefault(True)

            Dim oDest As Object = dest

            CTransferByReflection.Transfer(source, oDest)

            ' Assigned after the transfer so that the version-mapped flag is the value that
            ' remains.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)


            Return dest

        End Function
    End Class
End Namespace
