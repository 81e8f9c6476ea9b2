' Converts V345 abbreviated-address entries and lists to V30 by two routes. One group of methods
' chains through V31, first V345 to V31 and then V31 to V30. The Convert overloads map directly
' instead. Each item gets V30 defaults, then reflection copies matching properties from the
' source, and the edit flag is remapped last.
Imports DRADEVIO.bt.psa.v4
Namespace V345toV30.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV345.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
        Return v4.DataConvertV345.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection( _
                    v4.DataConvertV345.UnityToUnity.V345toV31.Address.CAbbr.CreateCollection(sourceList))
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV345.Device.Address.CAbbrCollection, _
                                          ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' The whole source list is converted to V31 first. The V31-to-V30 move then writes into
        ' destList from intStartIndex, and its Integer result is returned unchanged.
        Return v4.DataConvertV345.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(v4.DataConvertV345.UnityToUnity.V345toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV345.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
        Return v4.DataConvertV345.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(v4.DataConvertV345.UnityToUnity.V345toV31.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Convert from v4.DataObjectV345.Device.Address.CAbbrCollection to v3.DataObjectV30.Device.Address.CAbbrCollection(global function)
    ''' </summary>
    ''' <param name="sourceList">object is converted</param>
    ''' <returns>Object result</returns>
    ''' <remarks></remarks>

    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV345.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim destList As New v3.DataObjectV30.Device.Address.CAbbrCollection()
        ' Each item goes through the direct single-item Convert below rather than the V31 chain.
        ' The result keeps the source order, with one entry per source entry.
        For Each source As v4.DataObjectV345.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Convert from v4.DataObjectV345.Device.Address.CAbbr to v3.DataObjectV30.Device.Address.CAbbr(global function)
    ''' </summary>
    ''' <param name="source">object is converted</param>
    ''' <returns>Object result</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As v4.DataObjectV345.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
        Dim dest As New v3.DataObjectV30.Device.Address.CAbbr
        ' Defaults are set before the reflective copy, so properties the copy does not fill still
        ' hold V30 default values.
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))
        ' EditFlag is reassigned after the reflective copy, so the remapped value replaces
        ' whatever the copy wrote there.
        dest.EditFlag = v4.DataConvertV345.UnityToUnity.V345toV30.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
