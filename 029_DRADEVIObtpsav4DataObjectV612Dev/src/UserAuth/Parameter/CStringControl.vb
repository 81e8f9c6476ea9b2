' Holds a text value, a list type and the name of a list button, all as strings. Copy returns an
' independent copy, and Equals requires all three strings to match exactly.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV612.Device.UserAuth.Parameter")> _
    Public Class CStringControl

#Region "Fields"
        Private myValue As String
        Private myListType As String
        Private myListButtonName As String
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call String.Equals on each field.
        ''' </summary>
        Public Sub New()
            myValue = ""
            myListType = ""
            myListButtonName = ""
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

        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal value As String)
                myListType = value
            End Set
        End Property

        Public Property ListButtonName() As String
            Get
                Return myListButtonName
            End Get
            Set(ByVal value As String)
                myListButtonName = value
            End Set
        End Property

#End Region

#Region "Methods"
        ''' <summary>
        ''' Copying the string references is enough because strings are immutable.
        ''' </summary>
        Public Function Copy() As CStringControl
            Dim target As New CStringControl()

            With target
                .Value = Me.Value
                .ListType = Me.ListType
                .ListButtonName = Me.ListButtonName
            End With

            Return target
        End Function

        ''' <summary>
        ''' Uses a case-sensitive comparison and stops at the first mismatch. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStringControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If

                If Me.ListType.Equals(.ListType) = False Then
                    Return False
                End If

                If Me.ListButtonName.Equals(.ListButtonName) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
