' Holds one search-attribute authorization entry: two switch strings with the canonical values
' "On" and "Off", plus an attribute string. XML serialization reads and writes the strings.
' IsPermission and IsEnable are XmlIgnore Boolean views sharing the backing fields. Copy and
' Equals both walk the same three fields, so they must be extended together.
Namespace AdminSetting.Network.Parameter

    Public Class CAdminSearchAttributeAuth
#Region "定数の宣言"
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "構造体"
        ''' <summary>
        ''' Default "Off"; IsPermission reads False on a new instance.
        ''' </summary>
        Private myPermission As String = COMMON_OFF
        Public Property Permission() As String
            Get
                Return myPermission
            End Get
            Set(ByVal value As String)
                myPermission = value
            End Set
        End Property
        Private myEnable As String = COMMON_OFF
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        '---------------------------------------------
        ' 文字属性
        '---------------------------------------------
        Private mySearchAttribute As String = ""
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
        End Sub

        ''' <summary>コピーメソッド</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAdminSearchAttributeAuth
            ' Assigning the immutable strings gives an independent copy.
            Dim retObj As New CAdminSearchAttributeAuth
            With retObj
                .Permission = Me.Permission
                .Enable = Me.Enable
                .SearchAttribute = Me.SearchAttribute
            End With
            Return retObj
        End Function
        ''' <summary>比較メソッド</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同一:true 異なる:False</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAdminSearchAttributeAuth) As Boolean
            ' Ordinal, case-sensitive field-by-field comparison, so "Off" and "OFF" are different.
            ' objInfo and this instance's strings must not be Nothing.
            With objInfo
                If Not Me.Permission.Equals(.Permission) Then Return False
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.SearchAttribute.Equals(.SearchAttribute) Then Return False
            End With

            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPermission() As Boolean
            Get
                ' The getter rewrites a Nothing or empty field to "Off", so reading it can change
                ' Permission and the outcome of a later Equals.
                If String.IsNullOrEmpty(myPermission) Then
                    myPermission = COMMON_OFF
                End If
                ' True only for the exact text "On"; other values return False and remain
                ' unchanged.
                If myPermission.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myPermission = COMMON_ON
                Else
                    myPermission = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same rule as IsPermission: Nothing or "" is stored as "Off" before the exact
                ' "On" test.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
