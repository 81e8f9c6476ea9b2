' Supplies three market-area names as Shared String fields, not constants; CConst keeps a Shared
' field of this class type, yet the names can be read without any instance.
Namespace Device.Const.Parameter
    'Summary: CMarketArea
    'Inherits: NA 
    'Imports: NA 

    Public Class CMarketArea

        '----------------------------------------------------------------------
        'Variables:   Other 
        '----------------------------------------------------------------------
        Public Shared JAPAN As String = "Japan"
        Public Shared EUROPE As String = "Europe"
        Public Shared NORTHAMERICA As String = "NorthAmerica"

    End Class

End Namespace
