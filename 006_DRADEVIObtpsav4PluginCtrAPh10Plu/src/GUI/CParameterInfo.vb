Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.CtrAPh10Plugin.Library

Namespace Global.DRADEVIO.bt.psa.v4.Plugin.CtrAPh10Plugin.GUI
    ''' <summary>
    ''' The plugin's display names of setting values that its scan-setting controls show.
    ''' </summary>
    Public Class CParameterInfo

        ''' <summary>
        ''' The display name of a binding direction: "Left" and "Top" are known, any other gives "".
        ''' </summary>
        Public Function GetBindDirectionName(ByVal strBindDirection As String, ByVal enmSendGroupType As CEnumDefine.SendGroupType) As String
            Select Case strBindDirection
                Case "Left"
                    Return CResource.GetResource("Bind_Left", "", "")
                Case "Top"
                    Return CResource.GetResource("Bind_Top", "", "")
                Case Else
                    Return ""
            End Select
        End Function

    End Class
End Namespace
