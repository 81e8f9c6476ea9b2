Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Device.Const.Parameter

Namespace Device.Const
    'Summary: CConst
    'Inherits: NA 
    'Imports: NA 

    Public Class CConst

        '----------------------------------------------------------------------
        'Variables:   Const 
        '----------------------------------------------------------------------
        Public Const DEFAULT_INDEX As Integer = 0

        '----------------------------------------------------------------------
        'Variables:   Other 
        '----------------------------------------------------------------------
        Public Shared MarketArea As CMarketArea

    End Class

End Namespace
