' Holds an X and a Y zoom factor as text, serialised under the XML type name XYZoom, with both
' factors starting at "1" and restored to it by SetDefault.
Option Strict On

Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType("XYZoom")> Public Class CXYZoom

#Region "Property"
        ''' <summary>
        ''' Both factors default to "1" through these initializers, and SetDefault writes the same
        ''' value back.
        ''' </summary>
        Dim myX As String = "1"
        Dim myY As String = "1"

        Public Property X As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property

        Public Property Y As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property
#End Region

#Region "Utility"
        ' Simply copy the instance.
        Public Function Copy() As CXYZoom
            Dim objInfo As New CXYZoom

            With objInfo
                .X = Me.X
                .Y = Me.Y
            End With

            Return objInfo
        End Function

        ' Check the equality of the instance.
        Public Function Equals(ByVal objInfo As CXYZoom) As Boolean
            With objInfo
                ' This is a text comparison, so "1" and "1.0" count as different; objInfo must not
                ' be Nothing.
                If Me.X.Equals(.X) = False Then Return False
                If Me.Y.Equals(.Y) = False Then Return False
            End With

            Return True          ' agree
        End Function

#End Region

#Region "Default"
        Public Sub SetDefault()
            myX = "1"
            myY = "1"
        End Sub
#End Region

    End Class
End Namespace
