' Holds a fax resolution as a free-form string, with the four resolution names offered as
' constants that the setter does not enforce.
Imports System.xml.serialization

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CFaxResolution

        Public Const Type_Normal As String = "Normal"
        Public Const Type_Fine As String = "Fine"
        Public Const Type_SuperFine As String = "SuperFine"
        Public Const Type_UltraSuperFine As String = "UltraSuperFine"

        Private myType As String

        Public Sub New()
            ' A new instance starts at Fine, while SetDefault below selects Normal, so a
            ' constructed object and a reset one differ.
            myType = Type_Fine
        End Sub

        Public Function Copy() As CFaxResolution
            Dim cInfo As New CFaxResolution
            With cInfo
                .Type = Type
            End With
            Return cInfo
        End Function

        Public Function Equals(ByVal objInfo As CFaxResolution) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison: "fine" does not equal Type_Fine.
                If (Type.Equals(.Type) = False) Then                 ' Type
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        Public Sub SetDefault()
            myType = Type_Normal
        End Sub

        ''' <summary>
        ''' Any string is accepted, including values outside the four constants.
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

    End Class

End Namespace
