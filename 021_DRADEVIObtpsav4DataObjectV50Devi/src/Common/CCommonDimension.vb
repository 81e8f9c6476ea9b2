' Holds a size as two strings, X for the main scanning direction and Y for the sub scanning
' direction, per the field comments. Both start empty. Copy duplicates them, and Equals compares
' each as exact text.
Namespace Common
    Public Class CCommonDimension

#Region "  Member Definition  "

        '主走査方向
        Private myX As String = ""
        '副走査方向
        Private myY As String = ""

#End Region

#Region " Property Definition  "
        '主走査方向
        Public Property X() As String
            Set(ByVal Value As String)
                myX = Value
            End Set
            Get
                Return (myX)
            End Get
        End Property

        '副走査方向
        Public Property Y() As String
            Set(ByVal Value As String)
                myY = Value
            End Set
            Get
                Return (myY)
            End Get
        End Property

#End Region

#Region "   Methods   "

        ''' <summary>
        ''' Builds the new instance through the properties; the two strings are shared, which is
        ''' harmless because strings are immutable.
        ''' </summary>
        Public Function Copy() As CCommonDimension
            Dim newClass As New CCommonDimension()

            With newClass
                .X = Me.X
                .Y = Me.Y
            End With

            Return (newClass)
        End Function

        Public Function Equals(ByVal objInfo As CCommonDimension) As Boolean
            With objInfo
                ' Ordinal text comparison: "210" and "210.0" are unequal even when they name the
                ' same size. X is checked before Y.
                If Me.X.Equals(.X) = False Then
                    Return (False)
                End If
                If Me.Y.Equals(.Y) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class
End Namespace
