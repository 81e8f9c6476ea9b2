' Holds single sign-on service settings as one Parameter.CSecurityContextList, serialized under
' the XML type name SingleSignOnService. Copy assigns the list's own Copy result, and Equals
' defers to the list's Equals. objInfo must not be Nothing.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    <XmlType(TypeName:="SingleSignOnService")> _
    Public Class CSingleSignOnService
#Region "Properties"
        Private mySecurityContextList As New Parameter.CSecurityContextList
        ''' <summary>
        ''' The list starts as a new instance, so Copy and Equals can call into it on a fresh object
        ''' unless Nothing is assigned.
        ''' </summary>
        Public Property SecurityContextList() As Parameter.CSecurityContextList
            Get
                Return Me.mySecurityContextList
            End Get
            Set(ByVal value As Parameter.CSecurityContextList)
                Me.mySecurityContextList = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Function"
        Public Function Copy() As CSingleSignOnService
            Dim obj As New CSingleSignOnService
            With obj
                .SecurityContextList = Me.SecurityContextList.Copy
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean
            With objInfo
                If Not Me.SecurityContextList.Equals(.SecurityContextList) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
