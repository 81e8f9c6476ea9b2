' Holds Installed and Type as uninterpreted text, serialised under the XML type name Duplex. The
' constructor sets both to empty text, Copy builds a new object with the same strings, and Equals
' compares them field by field.
Namespace AdminSetting.DetailInfo.Parameter
    <Xml.Serialization.XmlType(TypeName:="Duplex")>
    Public Class CDuplex

#Region "const"

#End Region

#Region "private members"

        Private myInstalled As String
        Private myType As String

#End Region
#Region "property"

        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal value As String)
                myInstalled = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

#End Region

    #Region "constructor"

        Public Sub New()
            Installed = ""
            Type = ""
        End Sub

#End Region

#Region "method"

        ''' <summary>
        ''' Every member is an immutable string, so this copy shares nothing that could change under
        ''' the original.
        ''' </summary>
        Public Function Copy() As CDuplex
            Dim objState As New CDuplex
            With objState
                .Installed = Me.Installed
                .Type = Me.Type
            End With
            Return objState
        End Function

        ''' <summary>
        ''' Returns False at the first case-sensitive mismatch, checking Installed first. objInfo
        ''' must be non-null.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDuplex) As Boolean
            With objInfo
                If Not Me.Installed.Equals(.Installed) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
            End With
            Return True
        End Function


#End Region


    End Class
End Namespace
