Imports System.Collections.Generic

Namespace V421toV23.Address
    ''' <summary>
    ''' Abbreviated information list class.(Version 4.21 convert to version 2.3)
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Returns a new 2.3 collection. The full source list is first turned into a 3.0
        ''' collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV421.Device.Address.CAbbrCollection) _
            As v2.DataObjectV23.Device.Address.CAbbrCollection

            Dim V30 As v3.DataObjectV30.Device.Address.CAbbrCollection = _
                v4.DataConvertV421.UnityToUnity.V421toV30.Address.CAbbr.CreateCollection(sourceList)

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V30)
        End Function

        ''' <summary>
        ''' The whole source list is converted to 3.0 first. Then destList and intStartIndex go to
        ''' the 3.0-to-2.3 MoveCollection, whose Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV421.Device.Address.CAbbrCollection, _
                                              ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim V30 As v3.DataObjectV30.Device.Address.CAbbrCollection = _
                v4.DataConvertV421.UnityToUnity.V421toV30.Address.CAbbr.CreateCollection(sourceList)

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(V30, destList, intStartIndex)

        End Function

        Public Overloads Shared Function ConvertItem( _
                ByVal source As v4.DataObjectV421.Device.Address.CAbbr, _
                ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr

            Dim tmpSource As v4.DataObjectV421.Device.Address.CAbbr = source
            Dim tmpDtmp As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            ' The 3.0 intermediate is written into a local destination that starts as Nothing. The
            ' caller's dest is passed only to the 3.0-to-2.3 step on the next line.
            Dim tmpSource2 As v3.DataObjectV30.Device.Address.CAbbr = v4.DataConvertV421.UnityToUnity.V421toV30.Address.CAbbr.ConvertItem(tmpSource, tmpDtmp)

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(tmpSource2, dest)

        End Function

    End Class

End Namespace
