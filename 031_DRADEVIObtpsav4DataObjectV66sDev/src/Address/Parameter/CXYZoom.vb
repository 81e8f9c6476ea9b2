' Holds X and Y zoom values as strings serialized under the type name XYZoom. The constructor and
' SetDefault both set each value to 1, and Copy and Equals handle the two fields one by one.
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(TypeName:="XYZoom")> _
    Public Class CXYZoom

#Region "variables"

        Private myX As String
        Private myY As String

#End Region

#Region " Properties "

        ''' <summary>
        ''' Stored as text with no numeric check, so any string passes through Copy and Equals
        ''' unchanged.
        ''' </summary>
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(Value As String)
                myX = Value
            End Set
        End Property

        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(Value As String)
                myY = Value
            End Set
        End Property

#End Region

#Region "public function"

        Public Sub New()
            MyBase.New()
            myX = "1"
            myY = "1"
        End Sub

        Public Function Copy() As CXYZoom
            Dim objInfo As New CXYZoom()
            With objInfo
                .X = Me.X
                .Y = Me.Y

            End With

            Return (objInfo)

        End Function

        ''' <summary>
        ''' Compares text, not numbers, so 1 and 1.0 are unequal here. A Nothing objInfo or a
        ''' Nothing X on this instance throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean

            With objInfo
                If (Me.X.Equals(.X) = False) Then
                    Return False

                End If
                If (Me.Y.Equals(.Y) = False) Then
                    Return False

                End If
            End With

            Return True
        End Function
        Public Sub SetDefault()
            myX = "1"
            myY = "1"

        End Sub

#End Region

    End Class
   
End Namespace
