Namespace Common

    ''' <summary>
    ''' Enumerations shared by the first-version data objects.
    ''' </summary>
    Public Class CEnumDefine

        ''' <summary>
        ''' Edit state of one entry (address, user, track). The converters name the same five
        ''' states under several names; each further name stands for the state it is set to.
        ''' </summary>
        Public Enum EDirtyFlag
            ''' <summary>Free slot, nothing registered</summary>
            Empty = 0
            ''' <summary>Registered, unchanged</summary>
            None = 1
            ''' <summary>To be added to the device</summary>
            Add = 2
            ''' <summary>To be changed on the device</summary>
            Edit = 3
            ''' <summary>To be deleted from the device</summary>
            Delete = 4
            ''' <summary>Could not be written</summary>
            Err = 5

            [Nothing] = None
            Undefined = None
            NoNeedtoUpdate = Empty
            ToBeAdded = Empty
            Unknown = Empty
            [New] = Add
            Added = Add
            AddOnly = Add
            Modified = Edit
            Update = Edit
            Deleted = Delete
            DeleteOnly = Delete
            NeedtoDelete = Delete
            ToBeModified = Delete
        End Enum

    End Class

End Namespace
