' Wraps the single sign-on security context list as one serializable object. Copy and the typed
' Equals delegate entirely to the list's own methods, so the duplication and comparison rules come
' from that list class.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlTypeAttribute("SingleSignOnService")> _
    Public Class CSingleSignOnService

#Region "メンバー"

        Private mySecurityContextList As New Parameter.CSecurityContextList

#End Region

#Region "プロパティ"

        ''' <summary>セキュリティコンテキストリスト</summary>
        Public Property SecurityContextList() As Parameter.CSecurityContextList
            Get
                Return mySecurityContextList
            End Get
            Set(ByVal value As Parameter.CSecurityContextList)
                mySecurityContextList = value
            End Set
        End Property

#End  Region

        Public Sub New()
        End Sub

        Public Function Copy() As CSingleSignOnService
            Dim objNew As New CSingleSignOnService
            With objNew
                .SecurityContextList = SecurityContextList.Copy
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' The result is whatever the list's Equals reports; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean
            With objInfo
                If Not SecurityContextList.Equals(.SecurityContextList) Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace
