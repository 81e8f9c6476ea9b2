' Converts V32 program key entries to V31 ones. The collection Convert builds its list by calling
' the CProgramKey.Convert of the DataConvertV32 namespace, named in full, not this class's own
' single-item overload.
Imports V32Address = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports V31Address = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV31.Common

Namespace V32toV31.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As V32Address.CProgramKeyCollection) As V31Address.CProgramKeyCollection

            Dim source As V32Address.CProgramKey
            Dim destList As New V31Address.CProgramKeyCollection()

            For Each source In sourceList
                destList.Add(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Address.CProgramKey.Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Defaults are applied first so the reflection copy overwrites them, and the edit flag is
        ''' set last so its mapped value wins.
        ''' </summary>
        Public Shared Function Convert(ByVal source As V32Address.CProgramKey) As V31Address.CProgramKey
            Dim dest As New V31Address.CProgramKey()
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
