' Holds horizontal and vertical zoom factors as text, both starting at "1", with Copy, ordinal
' Equals and SetDefault working over the two strings.
Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="XYZoom")> Public Class CXYZoom

        Private myX As String = "1"
        Public Property [X]() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property

        Private myY As String = "1"
        Public Property [Y]() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property

        Public Function Copy() As CXYZoom
            Dim resInfo As CXYZoom = New CXYZoom
            With resInfo
                .X = Me.X
                .Y = Me.Y
            End With
            Return resInfo
        End Function

        ''' <summary>
        ''' Compares the text, not the numbers: X "1" and X "1.0" count as different, unlike the
        ''' numeric check in the vertical setting's Equals. The argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean

            With objInfo
                If Not Me.X.Equals(.X) Then
                    Return False
                End If
                If Not Me.Y.Equals(.Y) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Resets the fields in place, which is how CZoom.SetDefault resets its nested zoom.
        ''' </summary>
        Public Sub SetDefault()
            myX = "1"
            myY = "1"
        End Sub

    End Class

End Namespace
