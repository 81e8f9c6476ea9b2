Imports System.Runtime.Serialization

Namespace Global.DRADEVIO.bt.psa.v2.DataObject
    ''' <summary>
    ''' A collection of a device's data that can be copied and pasted between devices of a data version.
    ''' </summary>
    Public Interface ICopyPastable
        Inherits ICloneable, ISerializable

        Function DataCount() As Integer
        Function VersionKey() As String
    End Interface
End Namespace
