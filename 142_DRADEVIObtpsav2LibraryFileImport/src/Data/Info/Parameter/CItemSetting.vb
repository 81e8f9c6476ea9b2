' Holds one named entry that pairs an EItems value with an optional column number. The constructor
' sets all three values, and the properties leave each of them writable afterwards.
Namespace Data.Info.Parameter
    Friend Class CItemSetting
        ''' <summary>
        ''' When intColumn is left out, -1 is stored. An entry built from only a name and an item
        ''' therefore reports Column = -1 until a caller assigns another value.
        ''' </summary>
        Friend Sub New(ByVal strName As String, ByVal enmItems As Constant.FFixed.EItems, Optional ByVal intColumn As Integer = -1)
            Me.Name = strName
            Me.Items = enmItems
            Me.Column = intColumn
        End Sub

        Friend Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property
        Friend Property Items() As Constant.FFixed.EItems
            Get
                Return myItems
            End Get
            Set(ByVal value As Constant.FFixed.EItems)
                myItems = value
            End Set
        End Property
        Friend Property Column() As Integer
            Get
                Return myColumn
            End Get
            Set(ByVal value As Integer)
                myColumn = value
            End Set
        End Property

        Private myName As String
        Private myItems As Constant.FFixed.EItems
        Private myColumn As Integer
    End Class
End Namespace
