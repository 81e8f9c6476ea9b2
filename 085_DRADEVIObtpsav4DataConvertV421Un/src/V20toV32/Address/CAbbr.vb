' Converts V2 address abbreviation data to the V32 model by chaining three existing converters in
' order: V20 to V23, V23 to V30, then V30 to V32. Each public method runs this same pipeline for
' one shape of data: a whole collection, a collection moved into an existing list, or a single
' item. Only the last stage ever sees the caller's destination; the earlier stages work on objects
' they build themselves.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23

Namespace V20toV32.Address
    Public Class CAbbr

#Region "Public Functions"
        Public Shared Function CreateCollection(ByVal sourceList As V2.DataObject.Device.Address.CAbbrCollection) _
            As v3.DataObjectV32.Device.Address.CAbbrCollection
            Dim convertSourceList As v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim tmpConverted As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim converted As v3.DataObjectV32.Device.Address.CAbbrCollection

            ' Each stage builds its collection from the previous stage's output, so the source
            ' list is read once and the value returned is whatever the V30-to-V32 stage produces.
            convertSourceList = V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(convertSourceList)
            converted = v4.DataConvertV421.UnityToUnity.V30toV32.Address.CAbbr.CreateCollection(tmpConverted)
            'Return
            Return converted
        End Function


        ''' <summary>
        ''' The first two stages still create intermediate collections; destList and intStartIndex
        ''' are used only by the final V30-to-V32 MoveCollection, and its Integer result is returned
        ''' unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V2.DataObject.Device.Address.CAbbrCollection, _
             ByRef destList As v3.DataObjectV32.Device.Address.CAbbrCollection, _
             ByVal intStartIndex As Integer) As Integer
            Dim convertSourceList As v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim tmpConverted As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim converted As Integer

            convertSourceList = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(convertSourceList)
            converted = v4.DataConvertV421.UnityToUnity.V30toV32.Address.CAbbr.MoveCollection(tmpConverted, destList, intStartIndex)
            'Return
            Return converted
        End Function


        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.Address.CAbbr, ByRef dest As v3.DataObjectV32.Device.Address.CAbbr) _
            As v3.DataObjectV32.Device.Address.CAbbr
            Dim convertSource As v2.DataObjectV23.Device.Address.CAbbr
            Dim tmpConverted As v3.DataObjectV30.Device.Address.CAbbr
            Dim converted As v3.DataObjectV32.Device.Address.CAbbr

            ' Nothing is passed as the destination to the first two stages so each builds its own
            ' intermediate object; dest is handed only to the last stage, which can fill or
            ' replace it through the ByRef parameter.
            convertSource = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(convertSource, Nothing)
            converted = v4.DataConvertV421.UnityToUnity.V30toV32.Address.CAbbr.ConvertItem(tmpConverted, dest)
            'Return
            Return converted
        End Function
#End Region

    End Class
End Namespace
