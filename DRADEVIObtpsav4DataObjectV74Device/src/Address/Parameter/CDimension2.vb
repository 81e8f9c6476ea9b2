' Holds an X and Y pair as strings for XML serialization, with Copy producing a new instance and
' Equals comparing X then Y ordinally. There are two starting states: New leaves both values
' empty, while SetDefault writes "0" to both. Callers that need numeric text must therefore call
' SetDefault after construction.
Imports System.xml.serialization

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CDimension2

        Private myX As String                    ' X
        Private myY As String                    ' Y

        Public Sub New()
            MyBase.New()
            myX = ""
            myY = ""
        End Sub

        Public Function Copy() As CDimension2
            Dim cInfo As New CDimension2

            With cInfo
                .X = X                                '// X
                .Y = Y                                '// Y
            End With

            Return cInfo
        End Function

        ''' <summary>
        ''' Returns False at the first differing coordinate, and "0" and "00" count as different
        ''' because the comparison is on text, not on numbers.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDimension2) As Boolean
            With objInfo
                If (X.Equals(.X) = False) Then          '// X
                    Return False
                ElseIf (Y.Equals(.Y) = False) Then          '// Y
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        Public Sub SetDefault()
            myX = "0"
            myY = "0"
        End Sub

#Region "プロパティ"
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal value As String)
                myX = value
            End Set
        End Property

        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property

#End Region

    End Class

End Namespace
