' Supplies three version names as Shared String fields rather than constants, so each holds its
' literal text until some code reassigns it.
Namespace Device.Const.Parameter
    'Summary: CDeviceVersion
    'Inherits: NA 
    'Imports: NA 

    Public Class CDeviceVersion

        '----------------------------------------------------------------------
        'Variables:   Other 
        '----------------------------------------------------------------------
        Public Shared Phase1 As String = "Phase1"
        Public Shared Phase2 As String = "Phase2"
        Public Shared Phase25 As String = "Phase25"

    End Class

End Namespace
