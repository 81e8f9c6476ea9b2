Namespace GUI
    Partial Public Class CParameterInfo

        ''' <summary>
        ''' The admin nodes' flags while the admin pages (CParameterInfo.AdminNodeUpdate with the admin windows it
        ''' casts to) are out of the build: no admin node has a window, so every node is left out of
        ''' the tree's state (the flag UpdateAdminTree skips).
        ''' </summary>
        Private Sub UpdateAdminNode(ByVal enmEditFlag() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag, ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice)
            For viewIndex As Integer = 0 To UBound(FunctionValueArray)
                enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotEdited
            Next
        End Sub

    End Class
End Namespace
