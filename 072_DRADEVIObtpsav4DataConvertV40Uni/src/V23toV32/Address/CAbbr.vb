Imports CAbbr_v23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
Imports CAbbrCollection_v23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
Imports CAbbr_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
Imports CAbbrCollection_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
Imports CAbbr_v32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
Imports CAbbrCollection_v32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection

Namespace V23toV32.Address
''' <summary>
''' Upgrades address book abbreviations from V23 to V32 by passing them through the V30 form; no
''' field mapping happens in this class.
''' </summary>
Public Class CAbbr

#Region "Convert to V32"

    ' Description : Convert CAbbrCollection
    ' Return      : CAbbrCollection
    ' Arguments   : sourceList (CAbbrCollection)
    Public Shared Function CreateCollection(ByVal sourceList As CAbbrCollection_v23) As CAbbrCollection_v32
        ' The inner call must run first, because the V30-to-V32 converter takes V30 data only.
        Return V30toV32.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(sourceList))
    End Function

    ' Description : Move a CAbbrCollection(V23) to a CAbbrCollection(V32) by startIndex
    ' Return      : Integer
    ' Arguments   : sourceList (CAbbrCollection), destList (CAbbrCollection), intStartIndex (Integer)
    Public Shared Function MoveCollection(ByVal sourceList As CAbbrCollection_v23, ByRef destList As CAbbrCollection_v32, ByVal intStartIndex As Integer) As Integer
        ' The whole source list is converted to V30 before moving, and the Integer from the
        ' V30-to-V32 move is returned unchanged.
        Dim objTemp As CAbbrCollection_v30 = V23toV30.Address.CAbbr.CreateCollection(sourceList)
        Return V30toV32.Address.CAbbr.MoveCollection(objTemp, destList, intStartIndex)
    End Function

    ' Description : Convert a CAbbr(V23) to a CAbbr(V32)
    ' Return      : CAbbr
    ' Arguments   : source (CAbbr), dest (CAbbr)
    Public Shared Function ConvertItem(ByVal source As CAbbr_v23, ByRef dest As CAbbr_v32) As CAbbr_v32
        Dim objV30 As CAbbr_v30 = Nothing
        objV30 = V23toV30.Address.CAbbr.ConvertItem(source, objV30)

        Dim objV32 As CAbbr_v32 = Nothing
        ' Only this second step receives the caller's dest; the V30 object is local and is not
        ' returned.
        objV32 = V30toV32.Address.CAbbr.ConvertItem(objV30, dest)

        Return objV32
    End Function

#End Region

End Class
End Namespace
