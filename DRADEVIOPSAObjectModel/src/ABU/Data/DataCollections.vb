Namespace ABU.Data

    ''' <summary>Address book entries (one-touch keys) in slot order.</summary>
    Public Class AbbrDataCollection
        Inherits Common.CDataCollection(Of Info.Abbr)
    End Class

    ''' <summary>Group entries in slot order.</summary>
    Public Class GroupDataCollection
        Inherits Common.CDataCollection(Of Info.Group)
    End Class

    ''' <summary>Program keys in slot order.</summary>
    Public Class ProgramDataCollection
        Inherits Common.CDataCollection(Of Info.ProgramKey)
    End Class

End Namespace
