Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>This class contains information of open api application entry.</summary>
    Public Class COpenapiApplicationEntry

#Region "Member"
        ''' <summary>The specific OpenAPI number</summary>
        Private myIndex As String = ""
        ''' <summary>Application name</summary>
        Private myName As String = ""
#End Region

#Region "Property Set/Get Area"
        ''' <summary>The specific OpenAPI number</summary>
        Public Property Index() As String
            Get
                ' Index is held as text with default "". There is no numeric check.
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        ''' <summary>Application name</summary>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property
#End Region

#Region "Constructor and Destructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Constructor of the COpenapiApplicationEntry class.</summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            Me.Name = ""
        End Sub
#End Region

#Region "Method"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Create copy of instance.</summary>
        ''' <returns>
        '''     Copy of instance.</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As COpenapiApplicationEntry
            ' Both members are strings, so direct assignment gives an independent copy.
            Dim wkInstance As New COpenapiApplicationEntry
            With wkInstance
                .Index = Me.Index
                .Name = Me.Name
            End With
            Return (wkInstance)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Compare self and input value.</summary>
        ''' <param name="objInfo">
        '''     Target to compare.</param>
        ''' <returns>
        '''     Result of Compare. Same data: True, Other: False</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As COpenapiApplicationEntry) As Boolean
            ' objInfo, Index and Name must not be Nothing, or NullReferenceException is thrown.
            ' Comparison is ordinal and case-sensitive. This overload leaves Object.Equals as
            ' reference equality.
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
