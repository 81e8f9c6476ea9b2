' Converts V401 CProgramKey items and collections to V322 by forwarding to the matching Convert
' overload in DataConvertV401.UnityToUnity.V401toV322.Address.CProgramKey. The compiler picks the
' overload from the declared type of the argument. A CProgramKeyCollection goes to the list
' version and a single CProgramKey to the item version. No state is kept.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Namespace V401toV322.Address
    ''' <summary>
    ''' V4.0.1 ==> V3.2.2
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ' 2009/07/16 Add Function Start -------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CProgramKeyCollection) As DataObjectV322.Device.Address.CProgramKeyCollection
            Return (DataConvertV401.UnityToUnity.V401toV322.Address.CProgramKey.Convert(sourceList))
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CProgramKey) As DataObjectV322.Device.Address.CProgramKey
            Return (DataConvertV401.UnityToUnity.V401toV322.Address.CProgramKey.Convert(source))
        End Function
        ' 2009/07/16 Add Function End ---------------------------------------------------------------------------------
    End Class
End Namespace
