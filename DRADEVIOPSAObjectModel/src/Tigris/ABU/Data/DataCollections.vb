Namespace Tigris.ABU.Data

    ''' <summary>Tigris address book slots in order.</summary>
    Public Class CABUDataCollection
        Inherits Global.DRADEVIO.PSA.Common.CDataCollection(Of Info.CABUDataInfo)
    End Class

End Namespace
