' Keeps two values, X and Y, as strings for XML serialization under the type name XYZoom. Both
' start as "1" in the constructor and are returned to "1" by SetDefault. Copy and the typed Equals
' cover both values, and CZoom relies on them to copy and compare its nested instance.
Namespace Address.Parameter
    ''' <summary>
    ''' XYZoom
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="XYZoom")> _
    Public Class CXYZoom
#Region "Variable declaration"
        ''' <summary>
        ''' Held as text and never parsed here, so "1" and "1.0" count as different values.
        ''' </summary>
        Private myX As String
        Private myY As String
#End Region

#Region "Property"
        ''' <summary>
        ''' X
        ''' </summary>
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal value As String)
                myX = value
            End Set
        End Property

        ''' <summary>
        ''' Y
        ''' </summary>
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property
#End Region

#Region "constructor"
        Sub New()
            myX = "1"
            myY = "1"
        End Sub
#End Region

#Region "public function"
        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CXYZoom

            Dim objInfo As CXYZoom = Nothing
            objInfo = New CXYZoom
            With objInfo
                .X = Me.X
                .Y = Me.Y
            End With
            Copy = objInfo
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean

            ' Compares X then Y ordinally. A Nothing argument, or a Nothing X or Y on this side,
            ' raises NullReferenceException.
            With objInfo
                If Not Me.X.Equals(.X) Then Return False
                If Not Me.Y.Equals(.Y) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Set Default
        ''' </summary>
        Public Sub SetDefault()
            myX = "1"
            myY = "1"
        End Sub


#End Region

    End Class
End Namespace
