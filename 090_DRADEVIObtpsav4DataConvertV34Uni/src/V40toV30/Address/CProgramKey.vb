' Converts V40 CProgramKey data, as a collection or a single entry, to V30 through V31. The
' V40-to-V31 converter runs first, and its result goes to the V31-to-V30 converter.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V40toV30.Address
    Public Class CProgramKey

        ''' <summary>
        ''' V40 to V30
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV40.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection

            Dim taget As New v3.DataObjectV31.Device.Address.CProgramKeyCollection
            taget = V40toV31.Address.CProgramKey.Convert(sourceList)

            Return V31toV30.Address.CProgramKey.Convert(taget)

        End Function

        ''' <summary>
        ''' V40 to V30
        ''' </summary>
        Public Shared Function Convert(ByVal source As v4.DataObjectV40.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey

            ' The V31 object exists only for this call and is not kept after the V30 object is
            ' returned.
            Dim taget As v3.DataObjectV31.Device.Address.CProgramKey = V40toV31.Address.CProgramKey.Convert(source)

            Return V31toV30.Address.CProgramKey.Convert(taget)

        End Function

    End Class
End Namespace
