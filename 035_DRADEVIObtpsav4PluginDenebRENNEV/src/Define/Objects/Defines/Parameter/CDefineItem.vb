Namespace Define.Objects.Defines.Parameter

    ''' <summary>
    ''' The definition of one item of the device data: the bounds its value must keep and its shortest and longest
    ''' text. An empty bound is not set. Necessary marks an item that must be given (CTitle shows its title in red).
    ''' </summary>
    Public Class CDefineItem
        Public Property Min() As String = ""
        Public Property Max() As String = ""
        Public Property MinLength() As String = ""
        Public Property MaxLength() As String = ""
        Public Property Necessary() As Boolean

        ''' <summary>A copy whose bounds can be changed without changing this definition (the box limit's lower bound).</summary>
        Public Function Copy() As CDefineItem
            Return DirectCast(MemberwiseClone(), CDefineItem)
        End Function
    End Class

End Namespace
