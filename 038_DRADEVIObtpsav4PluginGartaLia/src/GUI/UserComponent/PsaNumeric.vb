Namespace GUI.UserComponent
    ''' <summary>
    ''' Numeric input of the setting windows; ValueText is the value as shown.
    ''' </summary>
    Public Class PsaNumeric
        Inherits System.Windows.Forms.NumericUpDown

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property ValueText() As String
            Get
                Return Me.Value.ToString("F" & Me.DecimalPlaces)
            End Get
        End Property

    End Class
End Namespace
