' Describes a selection control with a single chosen value, a list type and the list of available
' choices. Copy clones the selection list. Equals compares the value and list type as exact text
' and the selection list through its own Equals.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV612.Device.UserAuth.Parameter")> _
    Public Class CStaticSelectionControl

#Region "Fields"
        Private myValue As String
        Private myListType As String
        Private mySelectionList As CSelectionList
#End Region

#Region "Constructors"

        ''' <summary>
        ''' Non-null defaults let Equals call into every member without checks.
        ''' </summary>
        Public Sub New()
            myValue = ""
            myListType = ""
            mySelectionList = New CSelectionList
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

        Public Property SelectionList() As CSelectionList
            Get
                Return mySelectionList
            End Get
            Set(ByVal value As CSelectionList)
                mySelectionList = value
            End Set
        End Property

#End Region

#Region "Methods"
        Public Function Copy() As CStaticSelectionControl
            Dim target As New CStaticSelectionControl()

            With target
                .Value = Me.Value
                .ListType = Me.ListType
                .SelectionList = Me.SelectionList.Copy
            End With

            Return target
        End Function

        ''' <summary>
        ''' Stops at the first difference. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStaticSelectionControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If

                If Me.ListType.Equals(.ListType) = False Then
                    Return False
                End If

                If Me.SelectionList.Equals(.SelectionList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
