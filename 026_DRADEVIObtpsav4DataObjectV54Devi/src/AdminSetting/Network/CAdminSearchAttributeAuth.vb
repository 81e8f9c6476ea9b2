' Holds a permission flag, an enable flag and a search attribute as strings. The Boolean views
' IsPermission and IsEnable translate between True/False and the text "On"/"Off". Both views carry
' XmlIgnore, so only the string forms reach XML, while code can work with the Booleans. Copy and
' Equals cover only the three string properties.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    Public Class CAdminSearchAttributeAuth
        ''' <summary>
        ''' Both flags default to "Off"; the constants can be used here even though they are
        ''' declared further down.
        ''' </summary>
        Private myPermission As String = COMMON_OFF

        Private myEnable As String = COMMON_OFF

        Private mySearchAttribute As String = ""
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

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
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CAdminSearchAttributeAuth
            Dim objInfo As New CAdminSearchAttributeAuth()

            With objInfo
                .Permission = Permission
                .Enable = Enable
                .SearchAttribute = SearchAttribute
            End With
            Return objInfo
        End Function


        ''' <summary>
        ''' Overloads keeps Object.Equals(Object) available alongside this typed version. The
        ''' comparison is on raw strings, so Permission "" and "Off" are unequal unless the
        ''' IsPermission getter ran first and turned the empty value into "Off".
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CAdminSearchAttributeAuth) As Boolean
            With objInfo
                If Not Permission.Equals(.Permission) Then
                    Return False
                End If

                If Not Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not SearchAttribute.Equals(.SearchAttribute) Then
                    Return False
                End If

            End With
            Return True
        End Function
        <XmlIgnore()> _
        Public Property IsPermission() As Boolean
            Get
                ' Reading this property writes "Off" into an empty or Nothing field, so the getter
                ' changes state; afterwards Permission returns "Off" instead of "".
                If String.IsNullOrEmpty(myPermission) Then
                    myPermission = COMMON_OFF
                End If
                ' Only the exact, case-sensitive text "On" counts as True; "on", "ON" or "Yes" all
                ' read as False.
                If myPermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myPermission = COMMON_ON
                Else
                    myPermission = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same normalization as IsPermission: an empty Enable becomes "Off" when read
                ' here, and only the exact text "On" gives True.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
