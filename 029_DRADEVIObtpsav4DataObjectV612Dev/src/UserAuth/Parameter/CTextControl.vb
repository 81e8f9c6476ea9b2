' Wraps a single text value and provides a copy method and an exact, case-sensitive equality
' check.
Imports System.Xml.Serialization


Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV612.Device.UserAuth.Parameter")> _
    Public Class CTextControl

#Region "Fields"
        Private myValue As String

#End Region

#Region "Constructors"
        Public Sub New()
            myValue = ""
        End Sub
#End Region

#Region "Properties"
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property

#End Region

#Region "Methods"

        Public Function Copy() As CTextControl
            Dim target As New CTextControl()

            With target
                .Value = Me.Value
            End With

            Return target
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Value is compared ordinally, so "A" and "a" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTextControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
