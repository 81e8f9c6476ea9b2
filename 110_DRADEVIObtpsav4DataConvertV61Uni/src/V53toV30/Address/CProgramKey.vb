' Converts program key entries and collections from V53 to V30 in two steps through V31, first
' V53toV31 and then V31toV30. The list and item overloads share no state.
Imports System
Imports System.Text

Namespace V53toV30.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
        Dim paramV311 As New v3.DataObjectV31.Device.Address.CProgramKeyCollection()
        ' The collection created on the line above is replaced by the one this conversion returns.
        paramV311 = V53toV31.Address.CProgramKey.Convert(sourceList)
        Dim returnV30 As v3.DataObjectV30.Device.Address.CProgramKeyCollection = V31toV30.Address.CProgramKey.Convert(paramV311)
        Return returnV30
    End Function


    Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
        Dim paramV311 As v3.DataObjectV31.Device.Address.CProgramKey = V53toV31.Address.CProgramKey.Convert(source)
        Dim returnV30 As v3.DataObjectV30.Device.Address.CProgramKey = V31toV30.Address.CProgramKey.Convert(paramV311)
        Return returnV30
    End Function
End Class
End Namespace
