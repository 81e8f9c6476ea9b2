Namespace GUI.Setting.Address.ProgramKey
    ''' <summary>
    ''' The send mode of a new program key: the speed dials' choice of mode, which OK sets on the
    ''' program key's send configuration.
    ''' </summary>
    Public Class FSelectMode
        Inherits SpeedDial.FSelectMode

        Private myEditProgramKey As DataObjectV62.Device.Address.CProgramKey

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV62.CDevice)
            MyBase.New(_ParameterInfo, _DeviceInfo)
        End Sub

        Public Property EditProgramKey() As DataObjectV62.Device.Address.CProgramKey
            Get
                Return myEditProgramKey
            End Get
            Set(ByVal value As DataObjectV62.Device.Address.CProgramKey)
                myEditProgramKey = value
                ' The choice is made on an entry that shares the program key's send configuration.
                EditAbbr = New DataObjectV62.Device.Address.CAbbr With {.SendConfiguration = value.SendConfiguration}
            End Set
        End Property

    End Class
End Namespace
