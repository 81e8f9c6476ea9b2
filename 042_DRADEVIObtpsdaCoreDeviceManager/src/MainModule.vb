Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine

''' <summary>
''' The program's start.
''' </summary>
Public Module MainModule

    ''' <summary>
    ''' Values the whole program shares.
    ''' </summary>
    Public Class MyApp
        ''' <summary>
        ''' Group of a newly registered device.
        ''' </summary>
        Public Const DefaultGroupName As String = "Default"
    End Class

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New Form())
    End Sub

End Module
