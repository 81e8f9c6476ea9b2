' Pairs an ID with a display name, both as strings, placed under an XML type namespace, and
' supports duplication through Copy and value comparison through Equals.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    <XmlType(Namespace:="DataObjectV612.Device.UserAuth.Parameter")>
    Public Class CSelectionData
        '----< Property Process >------------------------------------------------
#Region "Property Process"

#Region "変数定義"
        Private myID As String = ""
        Private myName As String = ""
#End Region

#Region "プロパティ"
        ''' <summary>ID</summary>
        Public Property ID() As String
            Get
                Return (myID)
            End Get
            Set(ByVal value As String)
                myID = value
            End Set
        End Property

        ''' <summary>Name</summary>
        Public Property Name() As String
            Get
                Return (myName)
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

#End Region

#End Region

        '----< Constructor Process >--------------------------------------------
#Region "Constructor Process"
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Both fields are immutable strings, so copying them gives a fully independent object.
        ''' </summary>
        Public Function Copy() As CSelectionData
            Dim LocalVar As New CSelectionData
            With LocalVar
                .ID = Me.ID
                .Name = Me.Name
            End With
            Return (LocalVar)
        End Function

        ''' <summary>
        ''' Compares ID and then Name ordinally; objInfo must not be Nothing, and a Nothing ID or
        ''' Name on this side throws. This typed overload does not override Object.Equals, so
        ''' lookups in a collection still match by reference.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSelectionData) As Boolean
            With objInfo
                If Not ID.Equals(.ID) Then
                    Return (False)
                End If

                If Not Name.Equals(.Name) Then
                    Return (False)
                End If

            End With
            Return (True)
        End Function

#End Region

    End Class
End Namespace
