' Wraps a list of security contexts for XmlSerializer under the element name SingleSignOnService.
' The constructor creates the list, and Copy clones it through the list's own Copy rather than
' sharing it. Equals defers entirely to the list's Equals, so Copy and Equals both need the list
' to be non-null.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="SingleSignOnService")> _
    Public Class CSingleSignOnService


        Private mySecurityContextList As CSecurityContextList

#Region "Property"

        Public Property SecurityContextList As CSecurityContextList
            Get
                Return mySecurityContextList
            End Get
            Set(ByVal value As CSecurityContextList)
                mySecurityContextList = value
            End Set
        End Property

#End Region

        Sub New()
            mySecurityContextList = New CSecurityContextList
        End Sub

        Public Function Copy() As CSingleSignOnService
            Dim objCopy As New CSingleSignOnService
            With objCopy
                .SecurityContextList = Me.SecurityContextList.Copy

            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing; the result is whatever the list comparison returns.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean

            With objInfo
                If Me.SecurityContextList.Equals(.SecurityContextList) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class
End Namespace
