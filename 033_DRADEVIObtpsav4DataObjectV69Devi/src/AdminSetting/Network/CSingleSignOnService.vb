Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' シングルサインオン(アプリケーション連携)
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="SingleSignOnService")> _
Public Class CSingleSignOnService

        ''' <summary>
        ''' シングルサインオンアプリケーション一覧リスト
        ''' </summary>
        ''' <remarks></remarks>
        Private mySecurityContextList As New CSecurityContextList

        ''' <summary>
        ''' シングルサインオンアプリケーション一覧リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SecurityContextList() As CSecurityContextList
            Get
                Return mySecurityContextList
            End Get
            Set(ByVal value As CSecurityContextList)
                mySecurityContextList = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        '''<summary>
        '''  Create a copy of self.
        '''</summary>
        Public Function Copy() As CSingleSignOnService
            ' The list is copied through its own Copy, so edits to the copy's list do not reach
            ' this instance. A list set to Nothing makes this throw.
            Dim objInfo As CSingleSignOnService = New CSingleSignOnService()
            With objInfo
                .SecurityContextList = SecurityContextList.Copy()
            End With
            Return objInfo
        End Function

        '''<summary>
        '''  Determines whether the specified CSingleSignOnService instances are considered equal.
        '''</summary>
        Public Overloads Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean
            With objInfo
                ' Equality rests entirely on CSecurityContextList's own Equals. objInfo must not
                ' be Nothing.
                If Not (SecurityContextList.Equals(.SecurityContextList)) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
