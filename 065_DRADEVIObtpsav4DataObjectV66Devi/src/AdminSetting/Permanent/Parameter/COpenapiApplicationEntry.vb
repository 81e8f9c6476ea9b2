' Holds one Openapi application entry as an Index and a Name string, both starting empty, with
' Copy producing an independent duplicate and Equals comparing the two strings. Instances are the
' items of COpenapiApplicationEntryList, whose own Copy and Equals call these once per entry.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' OpenapiApplication entries class of Permanent value
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COpenapiApplicationEntry

        Private myIndex As String
        Private myName As String
        ''' <summary>
        ''' set/get index
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property
        ''' <summary>
        ''' set/get name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property
        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myIndex = ""
            ' Goes through the Name property rather than the field; both paths end with the empty
            ' string stored.
            Me.Name = ""
        End Sub
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>COpenapiApplicationEntry</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenapiApplicationEntry
            Dim obj As New COpenapiApplicationEntry
            ' Strings are immutable, so copying the references gives a duplicate that later edits
            ' to either object cannot affect.
            With obj
                .Index = Me.Index
                .Name = Me.Name
            End With
            Return obj
        End Function

        ''' <summary>
        ''' compare
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenapiApplicationEntry) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison, Index first and then Name; objInfo must not
                ' be Nothing, and a Nothing Index or Name on this side throws.
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
