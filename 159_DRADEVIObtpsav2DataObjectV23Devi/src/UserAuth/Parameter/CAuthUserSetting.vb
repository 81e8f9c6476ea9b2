' Holds one authenticated user's settings as a serializable data object: identity and password
' text, tracking details, card and biometric markers, a server name, and nested objects for
' function limits, print and colour-send limits, box limits and licence references. The
' constructor gives every field a non-Nothing value, and Copy, Equals and SetDefault all depend on
' that because they dereference each field without checks. Copy builds a fresh instance and
' duplicates the nested objects through their own Copy methods. Equals compares member by member
' and stops at the first difference. SetDefault resets the same instance in place, and DispAuthNo
' derives a zero-padded display form of AuthNo.
Namespace UserAuth.Parameter
    ''' <summary>ユーザー認証の認証ユーザー設定情報</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.UserAuth.Parameter")> _
    Public Class CAuthUserSetting

        ''' <summary>定数定義</summary>
        ''' <remarks></remarks>
        Public Const LENGTH_NUMBER As Integer = 4

        ''' <summary>内部格納変数(AuthNo)</summary>
        ''' <remarks></remarks>
        Private myAuthNo As String

        ''' <summary>内部格納変数(UserType)</summary>
        ''' <remarks></remarks>
        Private myUserType As String

        ''' <summary>内部格納変数(Address)</summary>
        ''' <remarks></remarks>
        Private myAddress As String

        ''' <summary>内部格納変数(UserName)</summary>
        ''' <remarks></remarks>
        Private myUserName As String

        ''' <summary>内部格納変数(OverWritePassword)</summary>
        ''' <remarks></remarks>
        Private myOverWritePassword As String

        ''' <summary>内部格納変数(Password)</summary>
        ''' <remarks></remarks>
        Private myPassword As String

        ''' <summary>内部格納変数(TargetTrackType)</summary>
        ''' <remarks></remarks>
        Private myTargetTrackType As String

        ''' <summary>内部格納変数(TrackID)</summary>
        ''' <remarks></remarks>
        Private myTrackID As String

        ''' <summary>内部格納変数(TrackName)</summary>
        ''' <remarks></remarks>
        Private myTrackName As String

        ''' <summary>内部格納変数(FunctionLimit)</summary>
        ''' <remarks></remarks>
        Private myFunctionLimit As CFunctionLimit

        ''' <summary>内部格納変数(TotalPrint)</summary>
        ''' <remarks></remarks>
        Private myTotalPrint As CTotalPrint

        ''' <summary>内部格納変数(BwPrint)</summary>
        ''' <remarks></remarks>
        Private myBwPrint As CBwPrint

        ''' <summary>内部格納変数(ColorPrint)</summary>
        ''' <remarks></remarks>
        Private myColorPrint As CColorPrint

        ''' <summary>内部格納変数(ColorSend)</summary>
        ''' <remarks></remarks>
        Private myColorSend As CUserColorSend

        ''' <summary>内部格納変数(CardAuthData)</summary>
        ''' <remarks></remarks>
        Private myCardAuthData As String

        ''' <summary>内部格納変数(BiometricAuthData)</summary>
        ''' <remarks></remarks>
        Private myBiometricAuthData As String

        ''' <summary>内部格納変数(BoxNumberLimit)</summary>
        ''' <remarks></remarks>
        Private myBoxNumberLimit As CUserBoxLimit

        ''' <summary>内部格納変数(ReferLicence)</summary>
        ''' <remarks></remarks>
        Private myReferLicence As CUserReferLicence

        ''' <summary>内部格納変数(ServerName)</summary>
        ''' <remarks></remarks>
        Private myServerName As String

        ''' <summary>プロパティ(AuthNo)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthNo() As String
            Set(ByVal value As String)
                ' AuthNo is kept as free text; only DispAuthNo interprets it, so non-numeric
                ' values are stored unchanged here and only change how they are displayed.
                myAuthNo = value
            End Set
            Get
                Return myAuthNo
            End Get
        End Property

        ''' <summary>プロパティ(UserType)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserType() As String
            Set(ByVal value As String)
                myUserType = value
            End Set
            Get
                Return myUserType
            End Get
        End Property

        ''' <summary>プロパティ(Address)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Address() As String
            Set(ByVal value As String)
                myAddress = value
            End Set
            Get
                Return myAddress
            End Get
        End Property

        ''' <summary>プロパティ(UserName)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Set(ByVal value As String)
                myUserName = value
            End Set
            Get
                Return myUserName
            End Get
        End Property

        ''' <summary>プロパティ(OverWritePassword)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OverWritePassword() As String
            Set(ByVal value As String)
                ' The flag is stored as text ("True" by default) rather than Boolean, and Equals
                ' compares it as a string, so "true" and "True" count as different values.
                myOverWritePassword = value
            End Set
            Get
                Return myOverWritePassword
            End Get
        End Property

        ''' <summary>プロパティ(Password)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Set(ByVal value As String)
                myPassword = value
            End Set
            Get
                Return myPassword
            End Get
        End Property

        ''' <summary>プロパティ(TargetTrackType)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TargetTrackType() As String
            Set(ByVal value As String)
                ' Any string is accepted; nothing here checks it against the "TrackName" default
                ' or any other known value.
                myTargetTrackType = value
            End Set
            Get
                Return myTargetTrackType
            End Get
        End Property

        ''' <summary>プロパティ(TrackID)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackID() As String
            Set(ByVal value As String)
                myTrackID = value
            End Set
            Get
                Return myTrackID
            End Get
        End Property

        ''' <summary>プロパティ(TrackName)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackName() As String
            Set(ByVal value As String)
                myTrackName = value
            End Set
            Get
                Return myTrackName
            End Get
        End Property

        ''' <summary>プロパティ(FunctionLimit)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FunctionLimit() As CFunctionLimit
            Set(ByVal value As CFunctionLimit)
                ' Assigning Nothing here would make the later Copy, Equals and SetDefault calls
                ' fail, because each of them calls into this object without a Nothing check.
                myFunctionLimit = value
            End Set
            Get
                Return myFunctionLimit
            End Get
        End Property

        ''' <summary>プロパティ(TotalPrint)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TotalPrint() As CTotalPrint
            Set(ByVal value As CTotalPrint)
                myTotalPrint = value
            End Set
            Get
                Return myTotalPrint
            End Get
        End Property

        ''' <summary>プロパティ(BwPrint)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BwPrint() As CBwPrint
            Set(ByVal value As CBwPrint)
                myBwPrint = value
            End Set
            Get
                Return myBwPrint
            End Get
        End Property

        ''' <summary>プロパティ(ColorPrint)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorPrint() As CColorPrint
            Set(ByVal value As CColorPrint)
                myColorPrint = value
            End Set
            Get
                Return myColorPrint
            End Get
        End Property

        ''' <summary>プロパティ(ColorSend)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorSend() As CUserColorSend
            Set(ByVal value As CUserColorSend)
                myColorSend = value
            End Set
            Get
                Return myColorSend
            End Get
        End Property

        ''' <summary>プロパティ(CardAuthData)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardAuthData() As String
            Set(ByVal value As String)
                ' Holds either the "NoExist" marker set by the constructor and SetDefault or
                ' whatever text the caller assigns; the value is compared only as a string.
                myCardAuthData = value
            End Set
            Get
                Return myCardAuthData
            End Get
        End Property

        ''' <summary>プロパティ(BiometricAuthData)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BiometricAuthData() As String
            Set(ByVal value As String)
                myBiometricAuthData = value
            End Set
            Get
                Return myBiometricAuthData
            End Get
        End Property

        ''' <summary>プロパティ(BoxNumberLimit)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxNumberLimit() As CUserBoxLimit
            Set(ByVal value As CUserBoxLimit)
                myBoxNumberLimit = value
            End Set
            Get
                Return myBoxNumberLimit
            End Get
        End Property

        ''' <summary>プロパティ(ReferLicence)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferLicence() As CUserReferLicence
            Set(ByVal value As CUserReferLicence)
                myReferLicence = value
            End Set
            Get
                Return myReferLicence
            End Get
        End Property

        ''' <summary>プロパティ(ServerName)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerName() As String
            Set(ByVal value As String)
                myServerName = value
            End Set
            Get
                Return myServerName
            End Get
        End Property

        '==========================================================================
        '---オリジナルメソッド
        '==========================================================================

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every string starts non-Nothing so that Equals and Copy can call methods on them
            ' directly. XmlSerializer runs this parameterless constructor before it fills
            ' elements, so any element missing from the XML keeps the value set here.
            myAuthNo = ""
            myUserType = "User"
            myAddress = ""
            myUserName = ""

            ' Stored as the literal "True", the same text CStr(True) produces, so it stays
            ' consistent with Boolean-to-string conversions elsewhere.
            myOverWritePassword = "True"
            myPassword = ""
            myTargetTrackType = "TrackName"
            myTrackID = ""
            myTrackName = ""

            ' The nested objects are created eagerly so that a new instance can be copied,
            ' compared or reset at once without Nothing checks.
            myFunctionLimit = New CFunctionLimit()
            myTotalPrint = New CTotalPrint()
            myBwPrint = New CBwPrint()
            myColorPrint = New CColorPrint()
            myColorSend = New CUserColorSend()

            ' The "NoExist" text is this class's default for both authentication data fields, and
            ' SetDefault restores the same literal.
            myCardAuthData = "NoExist"
            myBiometricAuthData = "NoExist"

            myBoxNumberLimit = New CUserBoxLimit()
            myReferLicence = New CUserReferLicence()
            myServerName = ""
        End Sub

        ''' <summary>自身のインスタンスを複製する</summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthUserSetting
            Dim wCAuthUserSetting As CAuthUserSetting
            ' Starting from New means the constructor defaults are written first and then
            ' overwritten by every assignment below, so no field is left out of the copy.
            wCAuthUserSetting = New CAuthUserSetting()
            With wCAuthUserSetting
                ' Strings are immutable, so sharing the reference gives the same result as a real
                ' copy.
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .Address = Me.Address
                .UserName = Me.UserName
                .OverWritePassword = Me.OverWritePassword
                .Password = Me.Password
                .TargetTrackType = Me.TargetTrackType
                .TrackID = Me.TrackID
                .TrackName = Me.TrackName

                ' Each nested object goes through its own Copy instead of reference assignment.
                ' Changing a sub-object of the clone therefore does not alter this instance,
                ' provided those Copy methods create new objects. Every nested member must be
                ' non-Nothing here.
                .FunctionLimit = Me.FunctionLimit.Copy()
                .TotalPrint = Me.TotalPrint.Copy()
                .BwPrint = Me.BwPrint.Copy()
                .ColorPrint = Me.ColorPrint.Copy()
                .ColorSend = Me.ColorSend.Copy()

                .CardAuthData = Me.CardAuthData
                .BiometricAuthData = Me.BiometricAuthData

                .BoxNumberLimit = Me.BoxNumberLimit.Copy()
                .ReferLicence = Me.ReferLicence.Copy()
                .ServerName = Me.ServerName
            End With
            Return wCAuthUserSetting
        End Function

        ''' <summary>メンバー変数値の比較</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthUserSetting) As Boolean

            ' objInfo must not be Nothing. The With block dereferences it in every comparison, and
            ' each member of Me must also be set, since the calls start on Me's side.
            With objInfo
                ' String.Equals compares ordinally and is case-sensitive, so "0012" differs from
                ' "12" and "user" differs from "User".
                If (Me.AuthNo.Equals(.AuthNo) = False) Then
                    Return False
                End If
                If (Me.UserType.Equals(.UserType) = False) Then
                    Return False
                End If
                If (Me.Address.Equals(.Address) = False) Then
                    Return False
                End If
                If (Me.UserName.Equals(.UserName) = False) Then
                    Return False
                End If
                If (Me.OverWritePassword.Equals(.OverWritePassword) = False) Then
                    Return False
                End If
                If (Me.Password.Equals(.Password) = False) Then
                    Return False
                End If

                If (Me.TargetTrackType.Equals(.TargetTrackType) = False) Then
                    Return False
                End If

                If (Me.TrackID.Equals(.TrackID) = False) Then
                    Return False
                End If
                If (Me.TrackName.Equals(.TrackName) = False) Then
                    Return False
                End If

                ' Nested members are compared by calling Equals on the nested type. Whether that
                ' compares values or references depends on the Equals that type declares.
                If (Me.FunctionLimit.Equals(.FunctionLimit) = False) Then
                    Return False
                End If

                If (Me.TotalPrint.Equals(.TotalPrint) = False) Then
                    Return False
                End If
                If (Me.BwPrint.Equals(.BwPrint) = False) Then
                    Return False
                End If
                If (Me.ColorPrint.Equals(.ColorPrint) = False) Then
                    Return False
                End If
                If (Me.ColorSend.Equals(.ColorSend) = False) Then
                    Return False
                End If

                If (Me.CardAuthData.Equals(.CardAuthData) = False) Then
                    Return False
                End If
                If (Me.BiometricAuthData.Equals(.BiometricAuthData) = False) Then
                    Return False
                End If

                If (Me.BoxNumberLimit.Equals(.BoxNumberLimit) = False) Then
                    Return False
                End If
                If (Me.ReferLicence.Equals(.ReferLicence) = False) Then
                    Return False
                End If

                If (Me.ServerName.Equals(.ServerName) = False) Then
                    Return False
                End If

            End With

            ' Reached only when all 19 members have matched. Because this overload takes a
            ' CAuthUserSetting, calls made through an Object reference still use Object.Equals.
            Return True
        End Function

        ''' <summary>
        ''' 数値の認証番号をゼロ埋めした文字列の認証番号を返す
        ''' </summary>
        ''' <value></value>
        ''' <returns>文字列の認証番号</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property DispAuthNo() As String
            Get
                ' IsNumeric accepts text that converts to a number. For example, "7" becomes
                ' "0007". "12345" stays "12345" because PadLeft never truncates. An empty or
                ' Nothing AuthNo fails the test and yields "".
                If IsNumeric(myAuthNo) = True Then
                    Return myAuthNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>インスタン生成後のデフォルト値を再設定する</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets this instance in place instead of building a new one. OverWritePassword and
            ' TargetTrackType are not touched here, so they keep their current values rather than
            ' going back to "True" and "TrackName".
            myAuthNo = ""
            myUserType = "User"
            myAddress = ""
            myUserName = ""
            myPassword = ""

            myTrackID = ""
            myTrackName = ""

            ' The existing nested objects are reset rather than replaced, so any caller holding a
            ' reference to one of them sees the reset values.
            myFunctionLimit.SetDefault()
            myTotalPrint.SetDefault()
            myBwPrint.SetDefault()
            myColorPrint.SetDefault()
            myColorSend.SetDefault()

            myCardAuthData = "NoExist"
            myBiometricAuthData = "NoExist"

            myBoxNumberLimit.SetDefault()
            myReferLicence.SetDefault()

            ' After this call the strings set here match a fresh instance, so Equals against New
            ' CAuthUserSetting() depends only on the untouched flags and the nested objects' own
            ' defaults.
            myServerName = ""

        End Sub

    End Class
End Namespace
