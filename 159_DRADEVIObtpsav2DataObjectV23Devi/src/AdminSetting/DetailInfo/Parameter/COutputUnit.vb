' Pairs the name of an output unit with its COutputFunction capability set. Copy duplicates the
' name and asks the nested object for its own Copy, so the result shares no COutputFunction with
' the source. Equals checks the name first and then hands over to COutputFunction's field-by-field
' comparison.
Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class COutputUnit

        ''' <summary>Name</summary>
        Private myName As String
        ''' <summary>OutputFunction</summary>
        Private myOutputFunction As COutputFunction

#Region "Property"

        ''' <summary>Name</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        ''' <summary>OutputFunction</summary>
        Public Property OutputFunction() As COutputFunction
            Get
                Return myOutputFunction
            End Get
            Set(ByVal Value As COutputFunction)
                myOutputFunction = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            myName = ""
            ' Creating the nested object here lets Copy and Equals call into OutputFunction on a
            ' fresh instance without a Nothing check.
            myOutputFunction = New COutputFunction()
        End Sub
#End Region

#Region "Copy"
        Public Function Copy() As COutputUnit
            Dim ret As New COutputUnit

            With ret
                .Name = Me.Name
                .OutputFunction = Me.OutputFunction.Copy()
            End With

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' objInfo must not be Nothing. The nested call below binds to COutputFunction's typed
        ''' Overloads method, so it compares the twenty-one values rather than the references.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COutputUnit) As Boolean
            With objInfo
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.OutputFunction.Equals(.OutputFunction) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
