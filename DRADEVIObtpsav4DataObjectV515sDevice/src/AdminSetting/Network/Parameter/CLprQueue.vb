' Holds one LPR queue entry as three strings (index, enable flag and queue name), and lets callers
' duplicate it with Copy or compare two entries field by field with Equals. CLprQueueList builds
' its own Copy and Equals on these two methods.
Imports System
Imports System.Collections.Generic

Namespace AdminSetting.Network.Parameter

    ''' <summary>LPR queue information</summary>
    Public Class CLprQueue

        ''' <summary>Index</summary>
        Private myIndex As String
        ''' <summary>Enable</summary>
        Private myEnable As String
        ''' <summary>Queue name</summary>
        Private myName As String


        ''' <summary>index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>Queue name</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Sub New()
            myIndex = ""
            ' Every field starts non-Nothing, so Copy and Equals can call methods on each field of
            ' a fresh entry. Enable defaults to the text "False".
            myEnable = "False"
            myName = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CLprQueue

            Dim objNewInstance As New CLprQueue()

            With objNewInstance
                .Index = Me.Index
                .Enable = Me.Enable
                .Name = Me.Name
            End With

            Return objNewInstance

        End Function

        Public Function Equals(ByVal objInfo As CLprQueue) As Boolean

            With objInfo
                ' String.Equals compares ordinally and is case-sensitive, so "Lpr1" and "lpr1"
                ' differ. Neither objInfo nor this entry's fields may be Nothing, because both are
                ' dereferenced. The checks stop at the first differing field.
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
            End With

            Return True

        End Function

    End Class

End Namespace
