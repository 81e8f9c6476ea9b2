Option Explicit On
Option Strict On
Namespace V20toV322.Address
    ''' <summary>Define CAbbr</summary>
    Public Class CAbbr

        ''' <summary>
        ''' Create a V322 collection from a V20 collection. 
        ''' </summary>
        ''' <param name="sourceList">V20 collection</param>
        ''' <returns>new V322 collection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v4.DataObjectV322.Device.Address.CAbbrCollection

            Dim objResult As v4.DataObjectV322.Device.Address.CAbbrCollection
            Dim V40obj As v4.DataObjectV40.Device.Address.CAbbrCollection
            'V20 -> v23
            Dim v23ObjList As v2.DataObjectV23.Device.Address.CAbbrCollection
            ' The three steps run in a fixed order, V20 to V23, V23 to V40, then V40 to V322. Each
            ' step takes the previous step's output type, so none can be skipped or reordered.
            v23ObjList = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            'V23 -> V40
            V40obj = v4.DataConvertV345.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(v23ObjList)

            'V40 -> V322
            objResult = v4.DataConvertV345.UnityToUnity.V40toV322.Address.CAbbr.CreateCollection(V40obj)

            Return objResult

        End Function 'CreateCollection


        ''' <summary>
        ''' Same as CreateCollection method but without creating new object. 
        ''' </summary>
        ''' <param name="sourceList">V20 collection</param>
        ''' <param name="destList">V322 collection</param>
        ''' <param name="intStartIndex">destination start index</param>
        ''' <returns>number of item moved</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV322.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' V20 -> v23
            Dim v23ObjList As v2.DataObjectV23.Device.Address.CAbbrCollection
            v23ObjList = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            'V23 -> V40
            Dim V40obj As v4.DataObjectV40.Device.Address.CAbbrCollection
            ' Both intermediate collections are new. Only the V40 to V322 move writes into
            ' destList, and its count is returned as is.
            V40obj = v4.DataConvertV345.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(v23ObjList)
            'V40 -> V322
            Return v4.DataConvertV345.UnityToUnity.V40toV322.Address.CAbbr.MoveCollection(V40obj, destList, intStartIndex)


        End Function 'MoveCollection


        ''' <summary>
        ''' convert Abbr object from v20 object
        ''' </summary>
        ''' <param name="source">V2 object</param>
        ''' <param name="dest">On input, V322 object to convert or Nothing (to create new object) </param>
        ''' <returns>V322 object</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, ByRef dest As v4.DataObjectV322.Device.Address.CAbbr) As v4.DataObjectV322.Device.Address.CAbbr
            Dim V23obj As v2.DataObjectV23.Device.Address.CAbbr
            ' Nothing is passed to both earlier steps, so each builds a new intermediate. dest
            ' reaches only the V40 to V322 step.
            Dim v40Obj As v4.DataObjectV40.Device.Address.CAbbr
            ' V20 -> v23
            V23obj = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)
            'V23 -> V40
            v40Obj = v4.DataConvertV345.UnityToUnity.V23toV40.Address.CAbbr.ConvertItem(V23obj, Nothing)
            'V40 -> V322
            Return v4.DataConvertV345.UnityToUnity.V40toV322.Address.CAbbr.ConvertItem(v40Obj, dest)
        End Function 'ConvertItem
    End Class 'CAbbr
End Namespace
