' Holds the search and filter state for the address book and mail filter screen: a Directories
' number, five filter slots each made of an item, a condition and a value, and two string tables
' for search and import data. Every property only stores or returns its field, with no validation
' and no copying. The slots are numbered 01 to 05 and start with items 0 to 4 in that order, so on
' a fresh instance each slot points at a different item.
Namespace Data.Info.Parameter
    ''' <summary>
    ''' Addressbook 設定  メールフィルタ 設定データクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Friend Class CSearchAbbrUser

        ''' <summary>
        ''' An Integer with no range check; it starts at 0.
        ''' </summary>
        Private myDirectories As Integer

        ''' <summary>
        ''' Slot 1 defaults to item 0, and slots 2 to 5 default to 1, 2, 3 and 4, so by default no
        ''' two slots share an item.
        ''' </summary>
        Private myFilterItem01 As Integer = 0
        ''' <summary>
        ''' The condition and value fields of each slot have no initialiser, so conditions start at
        ''' 0 and values start at Nothing rather than an empty string.
        ''' </summary>
        Private myFilterCondition01 As Integer
        Private myFilterValue01 As String

        Private myFilterItem02 As Integer = 1
        Private myFilterCondition02 As Integer
        Private myFilterValue02 As String

        Private myFilterItem03 As Integer = 2
        Private myFilterCondition03 As Integer
        Private myFilterValue03 As String

        Private myFilterItem04 As Integer = 3
        Private myFilterCondition04 As Integer
        Private myFilterValue04 As String

        Private myFilterItem05 As Integer = 4
        Private myFilterCondition05 As Integer
        Private myFilterValue05 As String

        ''' <summary>
        ''' Two-dimensional string table; it stays Nothing until assigned, so readers must check for
        ''' Nothing before reading its bounds.
        ''' </summary>
        Private mySearchArrayData As String(,)
        ''' <summary>
        ''' Follows the same rules as SearchArrayData; the two tables are separate fields, and
        ''' setting one does not touch the other.
        ''' </summary>
        Private myImportArrayData As String(,)

        Friend Property Directories() As Integer
            Get
                Return myDirectories
            End Get
            Set(ByVal value As Integer)
                myDirectories = value
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts any Integer; nothing stops two slots from being given the same item.
        ''' </summary>
        Friend Property FilterItem01() As Integer
            Get
                Return myFilterItem01
            End Get
            Set(ByVal value As Integer)
                myFilterItem01 = value
            End Set
        End Property

        Friend Property FilterCondition01() As Integer
            Get
                Return myFilterCondition01
            End Get
            Set(ByVal value As Integer)
                myFilterCondition01 = value
            End Set
        End Property

        Friend Property FilterValue01() As String
            Get
                Return myFilterValue01
            End Get
            Set(ByVal value As String)
                myFilterValue01 = value
            End Set
        End Property

        Friend Property FilterItem02() As Integer
            Get
                Return myFilterItem02
            End Get
            Set(ByVal value As Integer)
                myFilterItem02 = value
            End Set
        End Property

        Friend Property FilterCondition02() As Integer
            Get
                Return myFilterCondition02
            End Get
            Set(ByVal value As Integer)
                myFilterCondition02 = value
            End Set
        End Property

        Friend Property FilterValue02() As String
            Get
                Return myFilterValue02
            End Get
            Set(ByVal value As String)
                myFilterValue02 = value
            End Set
        End Property

        Friend Property FilterItem03() As Integer
            Get
                Return myFilterItem03
            End Get
            Set(ByVal value As Integer)
                myFilterItem03 = value
            End Set
        End Property

        Friend Property FilterCondition03() As Integer
            Get
                Return myFilterCondition03
            End Get
            Set(ByVal value As Integer)
                myFilterCondition03 = value
            End Set
        End Property

        Friend Property FilterValue03() As String
            Get
                Return myFilterValue03
            End Get
            Set(ByVal value As String)
                myFilterValue03 = value
            End Set
        End Property

        Friend Property FilterItem04() As Integer
            Get
                Return myFilterItem04
            End Get
            Set(ByVal value As Integer)
                myFilterItem04 = value
            End Set
        End Property

        Friend Property FilterCondition04() As Integer
            Get
                Return myFilterCondition04
            End Get
            Set(ByVal value As Integer)
                myFilterCondition04 = value
            End Set
        End Property

        Friend Property FilterValue04() As String
            Get
                Return myFilterValue04
            End Get
            Set(ByVal value As String)
                myFilterValue04 = value
            End Set
        End Property

        Friend Property FilterItem05() As Integer
            Get
                Return myFilterItem05
            End Get
            Set(ByVal value As Integer)
                myFilterItem05 = value
            End Set
        End Property

        Friend Property FilterCondition05() As Integer
            Get
                Return myFilterCondition05
            End Get
            Set(ByVal value As Integer)
                myFilterCondition05 = value
            End Set
        End Property

        Friend Property FilterValue05() As String
            Get
                Return myFilterValue05
            End Get
            Set(ByVal value As String)
                myFilterValue05 = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the stored array itself, not a copy: a caller writing into an element changes
        ''' the table held here.
        ''' </summary>
        Friend Property SearchArrayData() As String(,)
            Get
                Return mySearchArrayData
            End Get
            Set(ByVal value As String(,))
                ' Keeps the caller's array by reference, so any later writes the caller makes into
                ' it show up through this property.
                mySearchArrayData = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the stored reference like SearchArrayData; calling GetLength on it throws while
        ''' the value is Nothing.
        ''' </summary>
        Friend Property ImportArrayData() As String(,)
            Get
                Return myImportArrayData
            End Get
            Set(ByVal value As String(,))
                myImportArrayData = value
            End Set
        End Property
    End Class
End Namespace
