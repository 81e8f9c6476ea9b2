Imports ProgramKeyV515s = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports ProgramKeyV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address

Namespace V515stoV66.Address
    Public Class CProgramKey
        ''' <summary>
        ''' convert Program Key V515s list to Program Key V66 list
        ''' </summary>
        ''' <param name="sourceList">Program Key V515s list</param>
        ''' <returns>Program Key V66 list</returns>
        Public Shared Function Convert(ByVal sourceList As ProgramKeyV515s.CProgramKeyCollection) As ProgramKeyV66.CProgramKeyCollection
            ' Every entry is converted, none is filtered out, and source order is kept.
            Dim destList As New ProgramKeyV66.CProgramKeyCollection
            For Each item As ProgramKeyV515s.CProgramKey In sourceList
                destList.Add(Convert(item))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' convert Program Key V515s to Program Key V66 
        ''' </summary>
        ''' <param name="source">Program Key V515s</param>
        ''' <returns>Program Key V66</returns>
        Public Shared Function Convert(ByVal source As ProgramKeyV515s.CProgramKey) As ProgramKeyV66.CProgramKey
            Dim objDest As Object
            Dim dest As New ProgramKeyV66.CProgramKey
            ' Defaults are applied before the transfer, so transferred values are not reset by
            ' them.
            dest.SetDefault(True)
            ' Transfer value by Reflection
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            ' Assigned after the transfer, so the mapped V66 flag takes precedence over whatever
            ' the transfer copied.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
