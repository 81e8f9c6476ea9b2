Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine
Namespace V41toV54.Address
''' <summary>
''' Copies address book entries into new objects of the newer layout. Each field is assigned one by
''' one, and nothing is converted except the edit flag.
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' Returns a new collection. sourceObject must not be Nothing, since its members are read
    ''' without a check.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceObject As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection
        Dim result As DataObjectV54.Device.Address.CAbbrCollection = Nothing
        CAbbr.ConvertItem(sourceObject, result)
        Return result
    End Function

    ''' <summary>
    ''' Fills destObject in place when the caller passes one and creates it only when it is Nothing.
    ''' The caller's variable then holds the new object.
    ''' </summary>
    Public Shared Sub ConvertItem(ByVal sourceObject As DataObjectV41.Device.Address.CAbbrCollection, ByRef destObject As DataObjectV54.Device.Address.CAbbrCollection)
        If IsNothing(destObject) Then
            destObject = New DataObjectV54.Device.Address.CAbbrCollection
        End If
        With destObject
            .EditFlag = Common.CCommon.GetEditFlag(sourceObject.EditFlag)
            .IsBeforeUserAuth = sourceObject.IsBeforeUserAuth
            If sourceObject.BookCollection.Count = 0 Then
                .BookCollection = New DataObjectV54.Device.Address.CBookCollection
            Else
                ' Resolves by argument type to the private overload below, not to the public one
                ' above.
                .BookCollection = CreateCollection(sourceObject.BookCollection)
            End If
        End With
    End Sub

    Private Shared Function CreateCollection(ByVal sourceBookCollection As DataObjectV41.Device.Address.CBookCollection) As DataObjectV54.Device.Address.CBookCollection
         Dim result As New DataObjectV54.Device.Address.CBookCollection
         Dim i As Integer = 0
         Dim param As DataObjectV54.Device.Address.CAbbr
         For i = 0 To sourceBookCollection.Count - 1
            param = New DataObjectV54.Device.Address.CAbbr
            With param
               .EditFlag = Common.CCommon.GetEditFlag(sourceBookCollection(i).EditFlag)
               .IsBeforeUserAuth = sourceBookCollection(i).IsBeforeUserAuth
               .ListNumber = sourceBookCollection(i).ListNumber
               .Rank = sourceBookCollection(i).Rank
               .RegistrationNumber = sourceBookCollection(i).RegistrationNumber
               .SearchCharacter = sourceBookCollection(i).SearchCharacter
               ' A new Fax object is always built, so the entry never points at the source's Fax.
               ' Each source entry's Fax must be non-Nothing.
               .Fax = New DataObjectV54.Device.Common.CFax
               With .Fax
                  .LineSelect = sourceBookCollection(i).Fax.LineSelect
                  .IsDirectEntry = sourceBookCollection(i).Fax.IsDirectEntry
                  .DestNumber = sourceBookCollection(i).Fax.DestNumber
               End With
               .Email = sourceBookCollection(i).Email
               .PC = sourceBookCollection(i).PC
               .Name = sourceBookCollection(i).Name
            End With
            result.Add(param)
         Next
         Return result
      End Function

End Class
End Namespace
