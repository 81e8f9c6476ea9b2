Namespace Data.Info.Parameter
    ''' <summary>The send modes the device takes for an imported address-book entry.</summary>
    Public Class CSendModeOptions
        Public Property Email() As Boolean
        Public Property Fax() As Boolean
        Public Property IFax() As Boolean
    End Class
End Namespace
