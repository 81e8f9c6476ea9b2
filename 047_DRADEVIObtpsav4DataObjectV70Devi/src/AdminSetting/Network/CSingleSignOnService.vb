' Wraps the single sign-on security context list for XML serialization under the
' SingleSignOnService type name. The constructor creates the list. Copy replaces the clone's own
' list with a copy of this one, and Equals delegates to the list's Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' シングルサインオンサービスクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' Declared    2010/12/01
    ''' </history>
    ''' ----------------------------------------------------------------------------

    <XmlType(TypeName:="SingleSignOnService")> _
    Public Class CSingleSignOnService

        Public Sub New()
            ' Created here, so a fresh instance never gives Copy or Equals a Nothing list.
            mySecurityContextList = New Parameter.CSecurityContextList()
        End Sub

#Region " Member Variables "
        Private mySecurityContextList As Parameter.CSecurityContextList
#End Region

#Region " Properties "
        Public Property SecurityContextList() As Parameter.CSecurityContextList
            Get
                Return mySecurityContextList
            End Get
            Set(ByVal Value As Parameter.CSecurityContextList)
                mySecurityContextList = Value
            End Set
        End Property
#End Region

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' 複製処理。
        ''' </summary>
        ''' <returns>コピーした新しいオブジェクト</returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Function Copy() As CSingleSignOnService
            Dim objClone As New CSingleSignOnService()
            ' The list made by the clone's constructor is discarded and replaced, so the two
            ' objects do not share one list reference.
            objClone.SecurityContextList = SecurityContextList.Copy()
            Return objClone
        End Function

        ''' <summary>
        ''' 比較処理。
        ''' </summary>
        ''' <returns>True：等しい False:等しくない</returns>
        ''' <remarks></remarks>
        ''' <history></history>
        ''' <param name="objInfo">比較対象</param>
        Public Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean
            ' A Nothing argument throws NullReferenceException when its list is read.
            With objInfo
                If Not SecurityContextList.Equals(.SecurityContextList) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
