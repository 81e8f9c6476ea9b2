' Stores a two-part Major.Minor version as integers, with a copy and an exact equality test.
Namespace Constraints
    <System.Xml.Serialization.XmlTypeAttribute( _
        Namespace:="DataObjectV23.Device.Constraints")> _
    Public Class CXmlVersion


        Public Property Major() As Integer
            Get
                Return Me.myMajor
            End Get
            Set(ByVal Value As Integer)
                Me.myMajor = Value
            End Set
        End Property

        Public Property Minor() As Integer
            Get
                Return Me.myMinor
            End Get
            Set(ByVal Value As Integer)
                Me.myMinor = Value
            End Set
        End Property



        Private myMajor As Integer
        Private myMinor As Integer
        ''' <summary>
        ''' A new instance reads as 0.0 until both parts are set.
        ''' </summary>
        Public Sub New()
            myMajor = 0
            myMinor = 0
        End Sub

        ''' <summary>
        ''' Two integer assignments make the copy fully independent of this one.
        ''' </summary>
        Public Function Copy() As CXmlVersion

            Dim myCopy As New CXmlVersion
            With myCopy
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return myCopy
        End Function

        ''' <summary>
        ''' Only exact equality is offered, not ordering: 2.3 and 2.30 are distinct because Minor 3
        ''' is not 30, and 2.3 against 3.3 is simply False, not "less". objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CXmlVersion) As Boolean

            Dim Target As CXmlVersion = objInfo
            If Me.Major.Equals(Target.Major) = False Then
                Return False
            End If
            If Me.Minor.Equals(Target.Minor) = False Then
                Return False
            End If
            Target = Nothing
            Return True
        End Function

    End Class
End Namespace
