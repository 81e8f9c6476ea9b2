' Holds an admin search-attribute authentication setting: permission and enable flags stored as
' On/Off text, plus a search attribute string. The class has no XmlType attribute, so
' XmlSerializer uses the class name as the type name. IsPermission and IsEnable give Boolean views
' of the flags, and Copy and Equals work field by field.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    Public Class CAdminSearchAttributeAuth

#Region " Field "
        Private myPermission As String
        Private myEnable As String
        Private mySearchAttribute As String
#End Region

#Region " Const "
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

#End Region

#Region " Property "
        Public Property Permission() As String
            Get
                Return myPermission
            End Get
            Set(ByVal Value As String)
                myPermission = Value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property
#End Region

        Public Sub New()

            ' Both flags start as "Off" and the search attribute as empty text, so Equals finds no
            ' Nothing fields on a new instance.
            myPermission = COMMON_OFF
            myEnable = COMMON_OFF
            mySearchAttribute = ""

        End Sub

        Public Function Copy() As CAdminSearchAttributeAuth
            Dim objInfo As New CAdminSearchAttributeAuth

            objInfo.Permission = Me.Permission
            objInfo.Enable = Me.Enable
            objInfo.SearchAttribute = Me.SearchAttribute

            Return objInfo

        End Function

        Public Function Equals(ByVal objInfo As CAdminSearchAttributeAuth) _
        As Boolean

            ' Performs a case-sensitive, field-by-field comparison that stops at the first
            ' difference; objInfo must not be Nothing.
            With objInfo
                If Me.Permission.Equals(.Permission) = False Then Return False
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.SearchAttribute.Equals(.SearchAttribute) = False Then Return False
            End With

            Return True

        End Function


#Region "Prop Handler "

        <XmlIgnore()> _
        Public Property IsPermission() As Boolean
            Get
                ' Reading normalizes the field: a Nothing or empty permission is rewritten to
                ' "Off" before the check, so the getter changes the stored field. Only the exact
                ' text "On" is True, so "on" or "Yes" reads as False.
                If String.IsNullOrEmpty(myPermission) Then
                    myPermission = COMMON_OFF
                End If
                If myPermission.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myPermission = COMMON_ON
                Else
                    Me.myPermission = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Uses the same normalization as IsPermission: an empty enable field becomes "Off"
                ' when read, and only the exact text "On" returns True.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                If myEnable.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
