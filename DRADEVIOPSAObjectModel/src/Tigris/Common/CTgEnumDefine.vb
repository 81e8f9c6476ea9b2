Namespace Tigris.Common

    ''' <summary>
    ''' Enumerations of the Tigris address book data.
    ''' </summary>
    Public Class CTgEnumDefine

        ''' <summary>Edit state of one address book slot.</summary>
        Public Enum EDirtyFlag
            Empty = 0
            None = 1
            Add = 2
            Edit = 3
            Delete = 4
        End Enum

    End Class

End Namespace
