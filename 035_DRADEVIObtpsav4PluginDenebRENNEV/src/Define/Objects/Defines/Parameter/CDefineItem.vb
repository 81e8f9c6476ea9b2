Namespace Define.Objects.Defines.Parameter

    ''' <summary>
    ''' The definition of one item of the device data: the bounds its value must keep and its longest text. An empty
    ''' bound is not set.
    ''' </summary>
    Public Class CDefineItem
        Public Property Min() As String = ""
        Public Property Max() As String = ""
        Public Property MaxLength() As String = ""
    End Class

End Namespace
