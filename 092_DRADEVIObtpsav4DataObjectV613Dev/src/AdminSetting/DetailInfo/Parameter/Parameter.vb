Option Strict On
Option Explicit On

Imports System.Collections
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' Output Unit object
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Output")> _
    Public Class COutputUnit
        ' Output Unit name
        Private myName As String
        ' Output Function for output unit
        Private myOutputFunction As COutputFunction

        ''' <summary>
        ''' Name and OutputFunction are set by the constructor. Copy and Equals rely on both being
        ''' non-Nothing.
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Written as the element Function. Function is a reserved word in Visual Basic, so the
        ''' property carries a different name and the attribute restores the XML name.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property OutputFunction() As COutputFunction
            Get
                Return myOutputFunction
            End Get
            Set(ByVal Value As COutputFunction)
                myOutputFunction = Value
            End Set
        End Property

        ''' <summary>
        '''     Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'initialize all fields
            myName = ""
            ' Created here because Copy and Equals call OutputFunction's methods directly.
            myOutputFunction = New COutputFunction()
        End Sub


        '**********************************************************************
        ' Name              : Copy
        ' Function type     : COutputUnit
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As COutputUnit
            ' Name is a shared string. OutputFunction goes through its own Copy instead of handing
            ' over Me's reference.
            Dim objOutputUnit As COutputUnit

            'generate instance
            objOutputUnit = New COutputUnit()

            'copy all field
            With objOutputUnit
                .Name = Name
                .OutputFunction = OutputFunction.Copy()
            End With

            'return copy object
            Return objOutputUnit

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As COutputUnit) As Boolean
            ' objInfo must not be Nothing. The name is compared first; the function is compared
            ' only when the names match.
            Dim objOther As COutputUnit

            'if all field are the same, return true.
            objOther = objInfo
            With objOther
                'check all field
                If Not (Name.Equals(.Name)) Then
                    Return False
                End If
                If Not (OutputFunction.Equals(.OutputFunction)) Then
                    Return False
                End If
            End With
            'return value
            Return True

        End Function

    End Class
End Namespace

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' A typed list of CPdlInfo. XmlSerializer uses the Integer indexer to write it and Add to read
    ''' it back.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfoCollection
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CPdlInfo
            Get
                Return CType(List(index), CPdlInfo)
            End Get
            Set(ByVal Value As CPdlInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CPdlInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Lookups use Object.Equals, which CPdlInfo does not override. Only the same instance is
        ''' found, and Remove throws ArgumentException for a field-equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CPdlInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPdlInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPdlInfo) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Each element goes through CPdlInfo.Copy, so the result keeps the order and length but
        ''' not Me's references.
        ''' </summary>
        Public Function Copy() As CPdlInfoCollection
            Dim objInfo As CPdlInfoCollection

            objInfo = New CPdlInfoCollection()

            For i As Integer = 0 To Count - 1
                objInfo.Add(Me(i).Copy())
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Order-sensitive, element by element. A Nothing argument gives False, and two empty lists
        ''' are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function


    End Class
End Namespace

