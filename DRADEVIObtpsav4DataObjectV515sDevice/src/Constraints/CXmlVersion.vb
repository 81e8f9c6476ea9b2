' Holds a Major/Minor pair of integers, both starting at 0, as an XML-serializable version value
' under the Constraints XML namespace that can be copied and compared.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV515s.Device.Constraints")> _
    Public Class CXmlVersion
        Private myMajor As Integer
        Private myMinor As Integer

        Public Property Major() As Integer
            Get
                Return myMajor
            End Get
            Set(ByVal Value As Integer)
                myMajor = Value
            End Set
        End Property

        Public Property Minor() As Integer
            Get
                Return myMinor
            End Get
            Set(ByVal Value As Integer)
                myMinor = Value
            End Set
        End Property

        Public Sub New()
            myMajor = 0
            myMinor = 0
        End Sub

        ''' <summary>
        ''' Returns an independent instance with the same Major and Minor, since both are value
        ''' types.
        ''' </summary>
        Public Function Copy() As CXmlVersion
            Dim retObj As New CXmlVersion
            With retObj
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' Two versions are equal only when Major and Minor both match; there is no ordering, so
        ''' 4.1 against 4.0 is simply unequal. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CXmlVersion) As Boolean
            With objInfo
                If Me.Major.Equals(.Major) = False Then
                    Return False
                End If
                If Me.Minor.Equals(.Minor) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
