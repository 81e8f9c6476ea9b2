' Holds the detail part of a fault, which is one CResult created at construction.
Namespace Data

    ''' <summary>
    ''' FaultタグのElement詳細
    ''' </summary>
    Public Class CDetail

        Public Result As CResult

        Public Sub New()
            Result = New CResult
        End Sub

    End Class

End Namespace
