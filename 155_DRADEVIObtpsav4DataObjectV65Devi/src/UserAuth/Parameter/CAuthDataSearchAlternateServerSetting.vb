' Holds the list of alternate-server search detail entries behind one read/write property. A new
' instance starts with an empty list rather than Nothing.
Namespace UserAuth.Parameter

    ''' <summary>
    ''' LDAP認証情報(検索 詳細)
    ''' </summary>
    ''' <remarks>Partial Class</remarks>
    Partial Public Class CAuthDataSearchAlternateServerSetting

#Region "Defines"

#End Region

#Region "Declarations"
        ''' <summary>詳細情報</summary>
        Dim MylistCAuthDataSearchAlternateServerSettingDetail As New List(Of CAuthDataSearchAlternateServerSettingDetail)

#End Region

#Region "Property"
        ''' <summary>詳細情報</summary>
        Public Property ListCAuthDataSearchAlternateServerSettingDetail() As List(Of CAuthDataSearchAlternateServerSettingDetail)
            Get
                Return MylistCAuthDataSearchAlternateServerSettingDetail
            End Get
            Set(ByVal Value As List(Of CAuthDataSearchAlternateServerSettingDetail))
                ' The setter replaces the list reference outright, so assigning Nothing makes the
                ' getter return Nothing, and the old list is no longer reachable through this
                ' object.
                MylistCAuthDataSearchAlternateServerSettingDetail = Value
            End Set
        End Property
#End Region

#Region "Methods"

#End Region
    End Class

End Namespace
