Namespace V41toV54.Address
''' <summary>
''' Copies address book entries into new objects of the newer layout: same-named members by reflection, the edit flag through the shared mapping.
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' Returns a new collection. sourceObject must not be Nothing.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceObject As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection
        Dim result As DataObjectV54.Device.Address.CAbbrCollection = Nothing
        CAbbr.ConvertItem(sourceObject, result)
        Return result
    End Function

    ''' <summary>
    ''' Fills destObject in place when the caller passes one and creates it only when it is Nothing.
    ''' </summary>
    Public Shared Sub ConvertItem(ByVal sourceObject As DataObjectV41.Device.Address.CAbbrCollection, ByRef destObject As DataObjectV54.Device.Address.CAbbrCollection)
        If IsNothing(destObject) Then
            destObject = New DataObjectV54.Device.Address.CAbbrCollection
        End If
        For Each source As DataObjectV41.Device.Address.CAbbr In sourceObject
            Dim dest As New DataObjectV54.Device.Address.CAbbr
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            destObject.Add(dest)
        Next
    End Sub

End Class
End Namespace
