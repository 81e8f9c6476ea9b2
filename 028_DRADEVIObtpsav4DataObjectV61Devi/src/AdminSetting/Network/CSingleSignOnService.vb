' Holds the single sign-on service settings as one child list of security contexts. Copy gives the
' new instance the result of the list's own Copy. Equals returns the result of the list's own
' Equals.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Common
Namespace AdminSetting.Network
    ''' <summary>
    ''' [class]CSingleSignOnService
    ''' [DESCRIPTION]
    ''' DATA STRUCTURE Of SingleSignOnService
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SingleSignOnService")> _
    Public Class CSingleSignOnService
        ''' <summary>
        ''' The list starts as a new object, so Copy and Equals work on a fresh instance without
        ''' meeting Nothing.
        ''' </summary>
        Private mySecurityContextList As New Parameter.CSecurityContextList
        Public Property SecurityContextList() As Parameter.CSecurityContextList
            Get
                Return Me.mySecurityContextList
            End Get
            Set(value As Parameter.CSecurityContextList)
                Me.mySecurityContextList = value
            End Set
        End Property
        Public Function Copy() As CSingleSignOnService
            Dim objTarget As New CSingleSignOnService

            With objTarget
                .SecurityContextList = Me.SecurityContextList.Copy
            End With

            Return objTarget
        End Function
        Public Overloads Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean
            With objInfo
                If Not (Me.SecurityContextList.Equals(.SecurityContextList)) = True Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
