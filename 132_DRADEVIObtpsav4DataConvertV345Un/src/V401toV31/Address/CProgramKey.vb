' Converts V4.01 program keys, either as a collection or as a single key, to V3.1 by chaining the
' V401toV40 and V40toV31 Convert methods.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Dst = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40
Imports ToV31 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V401toV31.Address
    ''' <summary>V4.01 to V3.1: ProgramKey through V401toV40, V40toV31.</summary>
    Public Class CProgramKey

        Public Overloads Shared Function Convert(ByVal source As Src.Address.CProgramKeyCollection) As Dst.Address.CProgramKeyCollection
            ' The inner V4.0 conversion runs first, and its result is the input of V40toV31. The
            ' returned object is the only output.
            Return ToV31.Address.CProgramKey.Convert(ToV40.Address.CProgramKey.Convert(source))
        End Function

        Public Overloads Shared Function Convert(ByVal source As Src.Address.CProgramKey) As Dst.Address.CProgramKey
            Return ToV31.Address.CProgramKey.Convert(ToV40.Address.CProgramKey.Convert(source))
        End Function

    End Class
End Namespace
