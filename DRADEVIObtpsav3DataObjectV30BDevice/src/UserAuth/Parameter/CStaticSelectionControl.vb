' Holds a single-select control: the current value, a list type, and the choices as a
' CSelectionList. The constructor sets every member, so Copy and Equals need no null checks on a
' fresh object. Copy clones the choice list. Equals compares the strings case-sensitively, then
' delegates to the list's in-order comparison.
Option Strict On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CStaticSelectionControl
        ''' <summary>
        ''' Value is plain text, and nothing here checks it against the IDs or names in the
        ''' selection list.
        ''' </summary>
        Private myValue As String
        Private myListType As String
        Private mySelectionList As CSelectionList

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

        Public Property SelectionList() As CSelectionList
            Get
                Return mySelectionList
            End Get
            Set(ByVal Value As CSelectionList)
                mySelectionList = Value
            End Set
        End Property

        Public Sub New()
            myValue = ""
            myListType = ""
            mySelectionList = New CSelectionList
        End Sub

        Public Function Copy() As CStaticSelectionControl
            Dim myClone As New CStaticSelectionControl
            With myClone
                .Value = Me.Value
                .ListType = Me.ListType
                .SelectionList = Me.SelectionList.Copy
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and Value and ListType must be non-Nothing on this side.
        ''' The first mismatch returns False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStaticSelectionControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then Return False
                If Me.ListType.Equals(.ListType) = False Then Return False
                If Me.SelectionList.Equals(.SelectionList) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
