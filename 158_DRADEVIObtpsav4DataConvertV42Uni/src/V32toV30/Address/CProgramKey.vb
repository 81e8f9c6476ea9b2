' Converts V32 program key data to V30 through the intermediate V31 form. Each overload first
' applies the V32-to-V31 converter, then hands that result to the V31-to-V30 converter.
Imports System.Text
Imports v30Admin = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports v31Admin = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports v32Admin = DRADEVIO.bt.psa.v3.DataObjectV32
Namespace V32toV30.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As v32Admin.Device.Address.CProgramKeyCollection) As v30Admin.CProgramKeyCollection
            Dim dest As New v31Admin.CProgramKeyCollection
            dest = UnityToUnity.V32toV31.Address.CProgramKey.Convert(sourceList)
            Return UnityToUnity.V31toV30.Address.CProgramKey.Convert(dest)
        End Function

        ''' <summary>
        ''' A single item takes the same two-step route as the collection overload above.
        ''' </summary>
        Public Shared Function Convert(ByVal source As v32Admin.Device.Address.CProgramKey) As v30Admin.CProgramKey
            Dim dest As v31Admin.CProgramKey = UnityToUnity.V32toV31.Address.CProgramKey.Convert(source)
            Return UnityToUnity.V31toV30.Address.CProgramKey.Convert(dest)
        End Function
    End Class
End Namespace
