' Pairs a name string with a COutputFunction for XML serialization, with a clone and a comparison
' that cover both members.
Namespace AdminSetting.DetailInfo.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class COutputUnit

        Private myName As String = ""
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        Private myOutputFunction As COutputFunction = New COutputFunction
        ''' <summary>
        ''' XmlElement renames the element, so this property is written and read as Function rather
        ''' than OutputFunction; any XML exchanged with other code must use that name.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property OutputFunction() As COutputFunction
            Get
                Return Me.myOutputFunction
            End Get
            Set(ByVal value As COutputFunction)
                Me.myOutputFunction = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As COutputUnit
            ' The new instance is returned through the function-name variable Copy at End
            ' Function.
            Copy = New COutputUnit()
            With Copy
                .Name = Name
                .OutputFunction = OutputFunction.Copy()
            End With
        End Function

        Public Function Equals(ByVal objInfo As COutputUnit) As Boolean
            With objInfo
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If

                ' Delegates to COutputFunction.Equals, which compares each of its values in turn
                ' and stops at the first difference.
                If Me.OutputFunction.Equals(.OutputFunction) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
    End Class

End Namespace
