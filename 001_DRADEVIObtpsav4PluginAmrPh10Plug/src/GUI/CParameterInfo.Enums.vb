' Declares two Integer-backed enums nested in CParameterInfo: a public entry-data existence status
' and a private node state.
Namespace GUI
    Partial Public Class CParameterInfo

        Public Enum DataExistStatus As Integer
            ExistEntryData = 0
            NoEntryData = 1
        End Enum

        Private Enum NodeType As Integer
            Normal = 0
            Edited = 1
            OnError = 2
        End Enum

    End Class
End Namespace
