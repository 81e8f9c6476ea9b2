Namespace Common

    ''' <summary>
    ''' Fixed counts that SdkLibV611 and SdkLibV613 read (DataObjectV613 compiles this file too): ALL_NO is the most records one S/MIME package file
    ''' holds, the same 2000 address entries that the address book read (20 pages of 100) covers.
    ''' </summary>
    Public Class CDefinitionList
        Public Const ALL_NO As Integer = 2000
    End Class

End Namespace
