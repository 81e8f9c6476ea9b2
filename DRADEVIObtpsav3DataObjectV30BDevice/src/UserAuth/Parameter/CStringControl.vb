' Holds a text control's value together with a list type and the name of a list button, all as
' strings. Copy gives an independent clone, and Equals compares the three fields.
Option Strict On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CStringControl
        Private myValue As String
        Private myListType As String
        Private myListButtonName As String

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal Value As String)
                myListType = Value
            End Set
        End Property

        Public Property ListButtonName() As String
            Get
                Return myListButtonName
            End Get
            Set(ByVal Value As String)
                myListButtonName = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call String.Equals on each field of a new
        ''' object.
        ''' </summary>
        Public Sub New()
            myValue = ""
            myListType = ""
            myListButtonName = ""
        End Sub

        ''' <summary>
        ''' All three members are immutable strings, so plain assignment already gives the clone its
        ''' own state.
        ''' </summary>
        Public Function Copy() As CStringControl
            Dim myClone As New CStringControl
            With myClone
                .Value = Me.Value
                .ListType = Me.ListType
                .ListButtonName = Me.ListButtonName
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' The fields are compared case-sensitively in declared order, returning False at the first
        ''' difference. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStringControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then Return False
                If Me.ListType.Equals(.ListType) = False Then Return False
                If Me.ListButtonName.Equals(.ListButtonName) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
