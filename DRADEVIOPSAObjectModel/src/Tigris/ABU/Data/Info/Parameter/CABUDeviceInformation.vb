Namespace Tigris.ABU.Data.Info.Parameter

    ''' <summary>
    ''' What a Tigris device offers to its address book: the number of fax lines and the
    ''' communication modes it accepts.
    ''' </summary>
    Public Class CABUDeviceInformation
        Private ReadOnly mintLineModel As Integer
        Private ReadOnly mlstComModes As New List(Of String)

        ''' <param name="intLineModel">0: one fax line, 1: two fax lines</param>
        ''' <param name="strComModes">accepted communication modes, e.g. "PC(Email)", "G3"</param>
        Public Sub New(ByVal intLineModel As Integer, ByVal ParamArray strComModes() As String)
            mintLineModel = intLineModel
            mlstComModes.AddRange(strComModes)
        End Sub

        Public Function GetLineModel() As Integer
            Return mintLineModel
        End Function

        ''' <summary>
        ''' True when the device accepts the communication mode. Data read from a device
        ''' (blnFromDeviceImport) is taken as the device gave it.
        ''' </summary>
        Public Function IsEnabledComModePhase2(ByVal strComMode As String, ByVal blnFromDeviceImport As Boolean) As Boolean
            Return blnFromDeviceImport OrElse mlstComModes.Contains(strComMode)
        End Function
    End Class

End Namespace
