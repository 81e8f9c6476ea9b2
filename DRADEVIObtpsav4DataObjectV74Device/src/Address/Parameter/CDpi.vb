' Holds X and Y values as strings for XML serialization, with Copy and Equals working field by
' field. Unlike CDimension2, both the constructor and SetDefault put "0" in X and Y. A new
' instance therefore already equals one that has been reset.
Imports System.xml.serialization

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CDpi

        Private myX As String                    ' X
        Private myY As String                    ' Y

        Public Sub New()
            myX = "0"
            myY = "0"
        End Sub

        Public Function Copy() As CDpi
            Dim cInfo As New CDpi

            With cInfo
                .X = X                                '// X
                .Y = Y                                '// Y
            End With

            Return cInfo
        End Function

        ''' <summary>
        ''' Compares text ordinally, so an X of "300" and one of "0300" are unequal even though both
        ''' would parse to the same number.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDpi) As Boolean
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
