' Converts V60 program-key entries into V74 ones. Convert walks a V60 collection and, for each
' entry, creates a V74 entry, fills it through ConvertItem and appends it, so order and count
' match the source.
Namespace V60toV74.Address
'#############################################################################
'# Name    : CProgramKey
'# Date    : 2008/23/04
'#############################################################################
Public Class CProgramKey

    Public Shared Sub ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey _
                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey)

        ' Passing Nothing gets a new object back through ByRef; otherwise the caller's object is
        ' filled in place.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
        ' The V60 and V74 entries share their member names: strings are copied and the nested
        ' settings that dest already holds are filled by name.
        CTransferByReflection.Transfer(source, dest)

    End Sub

    Public Shared Function Convert(ByVal _Source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKeyCollection) _
     As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection

        ' An empty source collection gives an empty result collection, not Nothing.
        Convert = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection
        Dim Item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
        Dim ProgramKey As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey

        For Each ProgramKey In _Source
            ' Each entry gets its own new destination, so the result never holds the same V74
            ' object twice.
            Item = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
            Call ConvertItem(ProgramKey, Item)
            Convert.Add(Item)
        Next

    End Function

End Class
End Namespace
