' Stores six on/off application options as the strings "On" or "Off", so the values can round-trip
' through XML serialization. Each string has a Boolean view (the Is... properties) that the
' serializer skips. That view reads any letter case of "On" as True, and its setter writes the
' exact "On" or "Off" form back. The constructor sets the defaults, and Copy and Equals work on
' the string values. Equals compares the strings exactly, so it can report a difference where the
' Boolean views agree.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
''' <summary>
''' The XmlType attribute puts the serialized type under the given XML namespace. XmlSerializer
''' writes the public read/write string properties and skips the XmlIgnore ones.
''' </summary>
<XmlType(Namespace:="DataObjectV65.Device.AdminSetting.DetailInfo")> _
Public Class CAppOption
    ''' <summary>
    ''' Each field holds the raw serialized text, normally "On" or "Off". Nothing, an empty string
    ''' or any other text is also possible through the setters or from XML.
    ''' </summary>
    Private myBizhubRA As String
    Private mySearchLdap As String
    Private myFileTypeNoLicence As String
    Private myUbiquitousClient As String
    Private myUbiquitousStorage As String
    Private myUserControlCnt As String

    ''' <summary>
    ''' These constants are the only values the Boolean setters write and the value the getters test
    ''' against, ignoring case.
    ''' </summary>
    Private Const FUNC_STAUS_ON As String = "On"
    Private Const FUNC_STAUS_OFF As String = "Off"

#Region "プロパティ"

    ''' <summary>
    ''' The string properties do no validation, so any text stored here is serialized as is. For
    ''' example, "Yes" reads as False through the matching Is... property.
    ''' </summary>
    Public Property BizhubRA() As String
        Get
            Return myBizhubRA
        End Get
        Set(ByVal value As String)
            myBizhubRA = value
        End Set
    End Property

    Public Property SearchLdap() As String
        Get
            Return mySearchLdap
        End Get
        Set(ByVal value As String)
            mySearchLdap = value
        End Set
    End Property

    Public Property UbiquitousClient() As String
        Get
            Return myUbiquitousClient
        End Get
        Set(ByVal value As String)
            myUbiquitousClient = value
        End Set
    End Property

    Public Property UbiquitousStorage() As String
        Get
            Return myUbiquitousStorage
        End Get
        Set(ByVal value As String)
            myUbiquitousStorage = value
        End Set
    End Property

    Public Property FileTypeNoLicence() As String
        Get
            Return myFileTypeNoLicence
        End Get
        Set(ByVal value As String)
            myFileTypeNoLicence = value
        End Set
    End Property

    Public Property UserControlCnt() As String
        Get
            Return myUserControlCnt
        End Get
        Set(ByVal value As String)
            myUserControlCnt = value
        End Set
    End Property

#End Region

#Region "function"

    ''' <summary>
    ''' Every option starts as "On" except FileTypeNoLicence, which starts as "Off". XmlSerializer
    ''' calls this parameterless constructor before filling in properties, so an option missing from
    ''' the input XML keeps its default.
    ''' </summary>
    Public Sub New()
        BizhubRA = FUNC_STAUS_ON
        SearchLdap = FUNC_STAUS_ON
        FileTypeNoLicence = FUNC_STAUS_OFF
        UbiquitousClient = FUNC_STAUS_ON
        UbiquitousStorage = FUNC_STAUS_ON
        UserControlCnt = FUNC_STAUS_ON

    End Sub

    ''' <summary>
    ''' Copies the six string values into a new instance. The constructor's defaults are
    ''' overwritten, and copying a string reference is enough because .NET strings cannot be changed
    ''' in place.
    ''' </summary>
    Public Function Copy() As CAppOption

        Dim cls As New CAppOption()
        With cls
            .myBizhubRA = Me.myBizhubRA
            .mySearchLdap = Me.mySearchLdap
            .myFileTypeNoLicence = Me.myFileTypeNoLicence
            .mySearchLdap = Me.mySearchLdap
            .UbiquitousClient = Me.UbiquitousClient
            .UbiquitousStorage = Me.UbiquitousStorage
            .UserControlCnt = Me.UserControlCnt
        End With

        Return cls
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing, and this instance's strings must not be Nothing either, because
    ''' Equals is called on them. The constructor sets all six, so only a setter assigning Nothing
    ''' can break this.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAppOption) As Boolean
        With objInfo
            ' String.Equals here is exact and case-sensitive, so "ON" and "On" compare unequal
            ' even though IsSupportBizhubRA reads both as True.
            If (Me.BizhubRA.Equals(.BizhubRA) = False) Then Return False
            If (Me.SearchLdap.Equals(.SearchLdap) = False) Then Return False
            If (Me.FileTypeNoLicence.Equals(.FileTypeNoLicence) = False) Then Return False
            If (Me.UbiquitousClient.Equals(.UbiquitousClient) = False) Then Return False
            If (Me.UbiquitousStorage.Equals(.UbiquitousStorage) = False) Then Return False
            If (Me.UserControlCnt.Equals(.UserControlCnt) = False) Then Return False
        End With

        Return True
    End Function

    '----------------------------------------------------------------------
    '   [機能]
    '       サポート：ビズハブリモートアシスト(BizHub RA)
    '
    '   [備考]
    '       XMLシリアライザで無視する。
    '           
    '----------------------------------------------------------------------
    <XmlIgnore()> _
    Public Property IsSupportBizhubRA() As Boolean
        Get
            ' A missing or empty value counts as not supported, which also keeps the ToUpper call
            ' below from running on Nothing.
            If ((myBizhubRA Is Nothing) OrElse (myBizhubRA.Length = 0)) Then
                Return False
            End If

            ' Both sides are upper-cased before the comparison, so "on", "On" and "ON" all give
            ' True. "Off" and any other text give False.
            If (myBizhubRA.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) = True) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writing through the Boolean view always stores the exact "On" or "Off" form. For
            ' example, setting True after the field held "on" changes the text to "On".
            If (Value = True) Then
                myBizhubRA = FUNC_STAUS_ON
            Else
                myBizhubRA = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    '----------------------------------------------------------------------
    '   [機能]
    '       サポート：LDAP登録のユーザー検索機能
    '
    '   [備考]
    '       XMLシリアライザで無視する。
    '           
    '----------------------------------------------------------------------
    <XmlIgnore()> _
    Public Property IsSupportSearchLdap() As Boolean
        Get
            If ((mySearchLdap Is Nothing) OrElse (mySearchLdap.Length = 0)) Then
                Return False
            End If

            If (mySearchLdap.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) = True) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If (Value = True) Then
                mySearchLdap = FUNC_STAUS_ON
            Else
                mySearchLdap = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    '----------------------------------------------------------------------
    '   [機能]
    '       サポート：FileType制限廃止設定
    '
    '   [備考]
    '       XMLシリアライザで無視する。
    '           
    '----------------------------------------------------------------------
    <XmlIgnore()> _
    Public Property IsFileTypeNoLicence() As Boolean
        Get
            ' This option defaults to "Off" in the constructor, so a new instance reads False
            ' here, unlike the other five, which read True.
            If ((myFileTypeNoLicence Is Nothing) OrElse (myFileTypeNoLicence.Length = 0)) Then
                Return False
            End If

            If (myFileTypeNoLicence.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) = True) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If (Value = True) Then
                myFileTypeNoLicence = FUNC_STAUS_ON
            Else
                myFileTypeNoLicence = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    '----------------------------------------------------------------------
    '   [機能]
    '       サポート：ユビキタス印刷(クライアントサポート)
    '
    '   [備考]
    '       XMLシリアライザで無視する。
    '           
    '----------------------------------------------------------------------
    <XmlIgnore()> _
    Public Property IsSupportUbiquitousClient() As Boolean
        Get
            If ((myUbiquitousClient Is Nothing) OrElse (myUbiquitousClient.Length = 0)) Then
                Return False
            End If

            If (myUbiquitousClient.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) = True) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If (Value = True) Then
                myUbiquitousClient = FUNC_STAUS_ON
            Else
                myUbiquitousClient = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    '----------------------------------------------------------------------
    '   [機能]
    '       サポート：ユビキタス印刷(本体内蔵機能)
    '
    '   [備考]
    '       XMLシリアライザで無視する。
    '           
    '----------------------------------------------------------------------
    <XmlIgnore()> _
    Public Property IsSupportUbiquitousStorage() As Boolean
        Get
            If ((myUbiquitousStorage Is Nothing) OrElse (myUbiquitousStorage.Length = 0)) Then
                Return False
            End If

            If (myUbiquitousStorage.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) = True) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If (Value = True) Then
                myUbiquitousStorage = FUNC_STAUS_ON
            Else
                myUbiquitousStorage = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    '----------------------------------------------------------------------
    '   [機能]
    '       プロパティ公開用：UserControlCnt
    '
    '   [備考]
    '       XMLシリアライザで無視する。
    '           
    '----------------------------------------------------------------------
    <XmlIgnore()> _
    Public Property IsUserControlCnt() As Boolean
        Get
            ' Follows the same rules as the other Boolean views: Nothing or empty gives False, and
            ' "On" in any letter case gives True.
            If ((myUserControlCnt Is Nothing) OrElse (myUserControlCnt.Length = 0)) Then
                Return False
            End If

            If (myUserControlCnt.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) = True) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If (Value = True) Then
                myUserControlCnt = FUNC_STAUS_ON
            Else
                myUserControlCnt = FUNC_STAUS_OFF
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
