' Holds user-authentication capability settings: an entry count kept as text, a CAuthData
' parameter block, the default authentication kind, and a middle-server flag stored as the string
' On or Off. Every field gets a non-Nothing default, so Copy, Equals and CompareWithout_MaxEntry
' can dereference members on a fresh object without checks. IsMiddleServerUse is a Boolean view
' over the same string field and is excluded from XML, so only the string form is serialized.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace UserAuth
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV613.Device.UserAuth")> _
    Public Class CAuthCapability
        ''' <summary>タグの値として使用できる値を表す文字列 [できる]</summary>
        Public Const Const_ON As String = "On"
        ''' <summary>タグの値として使用できる値を表す文字列 [できない]</summary>
        Public Const Const_OFF As String = "Off"

        ''' <summary>デフォルトの利用者認証の種類 機器情報</summary>
        Public Const DefaultAuthType_Device As String = "Device"
        ''' <summary>デフォルトの利用者認証の種類 サーバー情報</summary>
        Public Const DefaultAuthType_Server As String = "Server"

#Region " Field （システム設定情報）"
        ''' <summary>利用者認証パターン時の登録件数</summary>
        Private myMaxEntry As String = "0"

        ''' <summary>利用者認証パターンに設定可能な内容</summary>
        Private myAuthData As CAuthData

        ''' <summary>デフォルトの利用者認証の種類</summary>
        Private myDefaultAuthType As String

        ''' <summary>中間サーバー 使用/未使用</summary>
        Private myMiddleServerUse As String
#End Region

#Region " Property （システム設定情報）"
        ''' <summary>利用者認証パターン時の登録件数</summary>
        Public Property MaxEntry() As String
            Get
                ' MaxEntry is text, so Equals compares it as a string: "5" and "05" count as
                ' different.
                Return myMaxEntry
            End Get
            Set(ByVal Value As String)
                myMaxEntry = Value
            End Set
        End Property

        ''' <summary>利用者認証パターンに設定可能な内容</summary>
        Public Property AuthData() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthData
            Get
                Return myAuthData
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthData)
                myAuthData = Value
            End Set
        End Property

        ''' <summary>デフォルトの利用者認証の種類</summary>
        Public Property DefaultAuthType() As String
            Get
                Return myDefaultAuthType
            End Get
            Set(ByVal Value As String)
                myDefaultAuthType = Value
            End Set
        End Property

        ''' <summary>中間サーバー 使用/未使用文字列保持用</summary>
        Public Property MiddleServerUse() As String
            Get
                Return myMiddleServerUse
            End Get
            Set(ByVal Value As String)
                myMiddleServerUse = Value
            End Set
        End Property

#End Region

#Region " Constructor （システム設定情報）"
        ''' <summary>オブジェクトの初期化を行います。</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Defaults are a new CAuthData, middle server Off and default authentication Device.
            ' Copy builds its result through this constructor and then overwrites each field.
            myAuthData = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthData
            myMiddleServerUse = Const_OFF
            myDefaultAuthType = DefaultAuthType_Device
        End Sub
#End Region

#Region " Method （システム設定情報）"
        ''' <summary>自身のコピーを生成します。</summary>
        ''' <returns></returns>
        Public Function Copy() As CAuthCapability
            ' AuthData is deep-copied through CAuthData.Copy. The string fields are assigned
            ' directly, and since .NET strings are immutable, later edits to either object cannot
            ' reach the other through them.
            Dim objExp As CAuthCapability = New CAuthCapability()
            objExp.MaxEntry = Me.MaxEntry
            objExp.AuthData = Me.AuthData.Copy()
            objExp.DefaultAuthType = Me.DefaultAuthType
            objExp.MiddleServerUse = Me.MiddleServerUse
            Return (objExp)
        End Function

        ''' <summary>受け取ったDataObjectの各値が自身と同じか確認します。</summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean
            ' Checks all four fields in turn and stops at the first mismatch. String comparison is
            ' ordinal and case-sensitive, so "on" does not equal "On". objInfo must not be
            ' Nothing, and a field set to Nothing on this side throws.
            Dim objExp As CAuthCapability = objInfo
            If Me.MaxEntry.Equals(objExp.MaxEntry) = False Then Return False
            If Me.AuthData.Equals(objExp.AuthData) = False Then Return False
            If Me.DefaultAuthType.Equals(objExp.DefaultAuthType) = False Then Return False
            If Me.MiddleServerUse.Equals(objExp.MiddleServerUse) = False Then Return False
            objExp = Nothing
            Return True
        End Function

        ''' <summary>中間サーバー 使用/未使用(Boolean)</summary>
        <XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get
                ' Reading this property has a side effect: a Nothing or empty field is rewritten
                ' to Off before the test. Afterwards, MiddleServerUse and Equals see "Off" rather
                ' than the empty value.
                If (String.IsNullOrEmpty(Me.myMiddleServerUse) = True) Then
                    Me.myMiddleServerUse = Const_OFF
                End If

                ' Only the exact string On gives True. A value such as "ON" returns False, and
                ' unlike the empty case it is left unchanged in the field.
                If (Me.myMiddleServerUse.Equals(Const_ON) = True) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the two canonical strings, so after any assignment through this
                ' property the field holds On or Off.
                If (Value = True) Then
                    Me.myMiddleServerUse = Const_ON
                Else
                    Me.myMiddleServerUse = Const_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Performs the same checks as Equals but skips MaxEntry. Two objects that differ only in
        ''' MaxEntry, say "10" and "20", give True here and False from Equals.
        ''' </summary>
        Public Function CompareWithout_MaxEntry(ByVal objInfo As CAuthCapability) As Boolean
            Dim objExp As CAuthCapability = objInfo
            If Me.AuthData.Equals(objExp.AuthData) = False Then Return False
            If Me.DefaultAuthType.Equals(objExp.DefaultAuthType) = False Then Return False
            If Me.MiddleServerUse.Equals(objExp.MiddleServerUse) = False Then Return False
            objExp = Nothing
            Return True
        End Function
#End Region

    End Class
End Namespace
