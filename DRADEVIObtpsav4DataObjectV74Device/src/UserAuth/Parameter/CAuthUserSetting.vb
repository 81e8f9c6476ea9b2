' Holds one authenticated user's settings as a mutable object that XmlSerializer reads and writes
' under the type name AuthUserSetting; every public read-write property is serialized except those
' marked XmlIgnore. Plain values are kept as strings, flags included. Settings such as function
' limits, print, colour send, box, licence, custom patterns and empowerment authority are held as
' nested objects that the constructor creates. Copy and Equals walk the same members one by one
' and call each nested object's own Copy and Equals, so a new member must be added to the
' constructor, Copy, Equals and usually SetDefault together. IsAccountStop and IsSynchronizedTrack
' turn the "On"/"Off" strings into Booleans, DispAuthNo pads a numeric user number for display,
' and GetFunctionLimitTriStatus reduces the function limit flags to a three-way status.
#Region " Option,Imports "

Option Strict On
Option Explicit On

Imports System.Xml.Serialization

#End Region

Namespace UserAuth.Parameter
    ''' <summary>
    ''' 認証ユーザー個別設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("AuthUserSetting")> _
    Public Class CAuthUserSetting

        'フィールド情報
        Private myAuthNo As String
        ''' <summary>
        ''' String fields back the properties one to one, and flag-like values such as myAccountStop
        ''' and mySynchronizedTrack are stored as text, so the serialized XML carries the words held
        ''' in them rather than Boolean literals.
        ''' </summary>
        Private myUserType As String
        Private myAddress As String
        Private myUserName As String
        Private myOverWritePassword As String
        Private myPassword As String
        ''' <summary>PIN code, a column of the user's package data record (CUserInfo)</summary>
        Private myPINCode As String = ""
        ''' <summary>
        ''' The constructor starts the track reference type at "TrackName", and SetDefault does not
        ''' reset it.
        ''' </summary>
        Private myTargetTrackType As String
        Private myTrackID As String
        Private myTrackName As String
        ''' <summary>
        ''' The constructor always creates each nested setting object, and Copy, Equals and
        ''' SetDefault call methods on them, so assigning Nothing through a property makes those
        ''' methods throw a NullReferenceException.
        ''' </summary>
        Private myFunctionLimit As CFunctionLimit
        Private myTotalPrint As CTotalPrint
        Private myBwPrint As CBwPrint
        Private myColorPrint As CColorPrint
        Private myColorSend As CUserColorSend
        ''' <summary>
        ''' The card and both biometric data fields start as the text "NoExist" rather than empty,
        ''' both in the constructor and in SetDefault.
        ''' </summary>
        Private myCardAuthData As String
        Private myBiometricAuthData As String
        Private myBiometricAuthData2 As String
        Private myNumberOfBox As String
        Private myBoxNumberLimit As CUserBoxLimit
        Private myReferLicence As CUserReferLicence
        Private myServerName As String
        Private mySynchronizedTrack As String
        Private myIconID As String
        Private myAccountStop As String
        Private myBoxOperation As String
        Private myCopyCustomPattern As CAuthCustomPattern
        Private myScanCustomPattern As CAuthCustomPattern
        Private myEmpowermentAuthority As CEmpowermentAuthority
        ''' <summary>
        ''' Digit width that DispAuthNo pads a numeric AuthNo to.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4
        '機能制限On時の文字列
        Public Const FUNC_ON As String = "On"
        ''' <summary>
        ''' FUNC_ON and FUNC_OFF are the only values that the Boolean setters of IsAccountStop and
        ''' IsSynchronizedTrack write, and GetFunctionLimitTriStatus compares
        ''' EnableAddressManualInput against them.
        ''' </summary>
        Public Const FUNC_OFF As String = "Off"

        ''' <summary>
        ''' 認証ユーザー番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthNo() As String
            Get
                ' Raw user number as stored and serialized; DispAuthNo gives the zero-padded form
                ' for display.
                Return myAuthNo
            End Get
            Set(ByVal Value As String)
                myAuthNo = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザータイプ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal Value As String)
                myUserType = Value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        ''' <summary>
        ''' 上書きパスワードフラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OverWritePassword() As String
            Get
                ' Held as the text "True" by default, not as a Boolean, so Equals compares it as a
                ' case-sensitive string.
                Return myOverWritePassword
            End Get
            Set(ByVal Value As String)
                myOverWritePassword = Value
            End Set
        End Property

        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' PINコード
        ''' </summary>
        Public Property PINCode() As String
            Get
                ' Starts as an empty string from the field initializer, and neither the
                ' constructor nor SetDefault touches it, but Copy and Equals both include it.
                Return myPINCode
            End Get
            Set(ByVal Value As String)
                myPINCode = Value
            End Set
        End Property

        ''' <summary>
        ''' トラック情報参照タイプ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TargetTrackType() As String
            Get
                Return myTargetTrackType
            End Get
            Set(ByVal Value As String)
                myTargetTrackType = Value
            End Set
        End Property

        ''' <summary>
        ''' トラックID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal Value As String)
                myTrackID = Value
            End Set
        End Property

        ''' <summary>
        ''' トラック名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackName() As String
            Get
                Return myTrackName
            End Get
            Set(ByVal Value As String)
                myTrackName = Value
            End Set
        End Property

        ''' <summary>
        ''' 機能制限情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal Value As CFunctionLimit)
                myFunctionLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' トータルプリント情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TotalPrint() As CTotalPrint
            Get
                Return myTotalPrint
            End Get
            Set(ByVal Value As CTotalPrint)
                myTotalPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' モノクロプリント情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BwPrint() As CBwPrint
            Get
                Return myBwPrint
            End Get
            Set(ByVal Value As CBwPrint)
                myBwPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' カラープリント情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorPrint() As CColorPrint
            Get
                Return myColorPrint
            End Get
            Set(ByVal Value As CColorPrint)
                myColorPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' カラー送信情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorSend() As CUserColorSend
            Get
                Return myColorSend
            End Get
            Set(ByVal value As CUserColorSend)
                myColorSend = value
            End Set
        End Property

        ''' <summary>
        ''' カード認証データ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardAuthData() As String
            Get
                Return myCardAuthData
            End Get
            Set(ByVal Value As String)
                myCardAuthData = Value
            End Set
        End Property

        ''' <summary>
        ''' バイオメトリクス認証データ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BiometricAuthData() As String
            Get
                Return myBiometricAuthData
            End Get
            Set(ByVal Value As String)
                myBiometricAuthData = Value
            End Set
        End Property

        ''' <summary>
        ''' バイオメトリクス認証データ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BiometricAuthData2() As String
            Get
                Return myBiometricAuthData2
            End Get
            Set(ByVal Value As String)
                myBiometricAuthData2 = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックス数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfBox() As String
            Get
                ' Box count kept as text; the constructor and SetDefault set it to "0".
                Return myNumberOfBox
            End Get
            Set(ByVal Value As String)
                myNumberOfBox = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックス台数情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxNumberLimit() As CUserBoxLimit
            Get
                Return myBoxNumberLimit
            End Get
            Set(ByVal Value As CUserBoxLimit)
                myBoxNumberLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' ReferLicence情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="ReferLicence")>
        Public Property ReferLicence() As CUserReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CUserReferLicence)
                myReferLicence = Value
            End Set
        End Property

        ''' <summary>
        ''' サーバー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property

        Public Property SynchronizedTrack() As String
            Get
                ' String form of IsSynchronizedTrack; this is the property that gets serialized,
                ' because IsSynchronizedTrack is XmlIgnore.
                Return mySynchronizedTrack
            End Get
            Set(ByVal Value As String)
                mySynchronizedTrack = Value
            End Set
        End Property

        ''' <summary>
        ''' アイコンID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property

        ''' <summary>
        ''' アカウント停止
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AccountStop() As String
            Get
                ' Any text may be stored here, while IsAccountStop reports True only for a
                ' case-insensitive match of "On".
                Return myAccountStop
            End Get
            Set(ByVal Value As String)
                myAccountStop = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックスオペレーション
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxOperation() As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal Value As String)
                myBoxOperation = Value
            End Set
        End Property

        ''' <summary>
        ''' CopyCustomPattern情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="CopyCustomPattern")>
        Public Property CopyCustomPattern() As CAuthCustomPattern
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal Value As CAuthCustomPattern)
                myCopyCustomPattern = Value
            End Set
        End Property

        ''' <summary>
        ''' EmpowermentAuthority情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="EmpowermentAuthority")>
        Public Property EmpowermentAuthority() As CEmpowermentAuthority
            Get
                Return myEmpowermentAuthority
            End Get
            Set(ByVal Value As CEmpowermentAuthority)
                myEmpowermentAuthority = Value
            End Set
        End Property

        ''' <summary>
        ''' ScanCustomPattern情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="ScanCustomPattern")>
        Public Property ScanCustomPattern() As CAuthCustomPattern
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal Value As CAuthCustomPattern)
                myScanCustomPattern = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every field gets a non-Nothing starting value, so a fresh object can go through Copy
            ' and Equals without meeting Nothing. XmlSerializer calls this parameterless
            ' constructor before applying serialized values, so elements missing from the XML keep
            ' these values.
            myAuthNo = ""
            myUserType = "User"
            myAddress = ""
            myUserName = ""
            myOverWritePassword = "True"
            myPassword = ""
            myTargetTrackType = "TrackName"
            myTrackID = ""
            myTrackName = ""
            myFunctionLimit = New CFunctionLimit
            myTotalPrint = New CTotalPrint
            myBwPrint = New CBwPrint
            myColorPrint = New CColorPrint
            myColorSend = New CUserColorSend
            myCardAuthData = "NoExist"
            myBiometricAuthData = "NoExist"
            myBiometricAuthData2 = "NoExist"
            myNumberOfBox = "0"
            myBoxNumberLimit = New CUserBoxLimit
            myReferLicence = New CUserReferLicence
            myServerName = ""
            mySynchronizedTrack = FUNC_OFF
            myIconID = "1"
            myAccountStop = FUNC_OFF
            myBoxOperation = "Public"

            ' These three nested objects are created here, but SetDefault leaves them untouched.
            myCopyCustomPattern = New CAuthCustomPattern
            myScanCustomPattern = New CAuthCustomPattern
            myEmpowermentAuthority = New CEmpowermentAuthority
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthUserSetting
            ' Builds a new instance whose string members hold the same values and whose nested
            ' members are whatever each nested object's own Copy returns.
            Dim objNew As CAuthUserSetting

            '新しいオブジェクトの生成
            objNew = New CAuthUserSetting()

            ' Inside this With block, a leading dot targets objNew while unqualified names such as
            ' AuthNo read from the current instance; dropping a dot would assign a member to
            ' itself.
            With objNew
                '内容のコピー
                .AuthNo = AuthNo
                .UserType = UserType
                .Address = Me.Address
                .UserName = UserName
                .OverWritePassword = OverWritePassword
                .Password = Password
                .PINCode = PINCode
                .TargetTrackType = TargetTrackType     '詳細パラメータ仕様でない場合の転記対応
                .TrackID = TrackID                     '詳細パラメータ仕様でない場合の転記対応
                .TrackName = TrackName                 '詳細パラメータ仕様でない場合の転記対応
                ' Replaces the nested object that the constructor has just made with a copy of
                ' this instance's one; FunctionLimit must not be Nothing or this line throws.
                .FunctionLimit = FunctionLimit.Copy()
                .TotalPrint = TotalPrint.Copy()             '詳細パラメータ仕様でない場合の転記対応
                .BwPrint = BwPrint.Copy()                   '詳細パラメータ仕様でない場合の転記対応
                .ColorPrint = ColorPrint.Copy()             '詳細パラメータ仕様でない場合の転記対応
                .ColorSend = ColorSend.Copy()
                .CardAuthData = CardAuthData
                .BiometricAuthData = BiometricAuthData
                .BiometricAuthData2 = BiometricAuthData2
                .NumberOfBox = NumberOfBox
                .BoxNumberLimit = BoxNumberLimit.Copy()
                .ReferLicence = ReferLicence.Copy()
                .ServerName = ServerName
                .SynchronizedTrack = SynchronizedTrack
                .IconID = IconID
                .AccountStop = AccountStop
                .BoxOperation = BoxOperation

                ' These three are copied last, in the same order that Equals checks them.
                .CopyCustomPattern = CopyCustomPattern.Copy()
                .ScanCustomPattern = ScanCustomPattern.Copy()
                .EmpowermentAuthority = EmpowermentAuthority.Copy()
            End With
            'オブジェクトを返す
            Return objNew

        End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">入力オブジェクト</param>
        ''' <returns>True:同一,False:以外</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthUserSetting) As Boolean

            ' Unqualified names refer to this instance and dotted names refer to objInfo. objInfo
            ' must not be Nothing, because the first .AuthNo read would throw. This overload takes
            ' a CAuthUserSetting, so a call whose argument is typed as Object, as collection
            ' lookups make, resolves to Object.Equals instead.
            With objInfo
                '内容の比較
                If AuthNo.Equals(.AuthNo) = False Then
                    Return False
                End If
                If UserType.Equals(.UserType) = False Then
                    Return False
                End If
                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If
                If UserName.Equals(.UserName) = False Then
                    Return False
                End If
                If OverWritePassword.Equals(.OverWritePassword) = False Then
                    Return False
                End If
                If Password.Equals(.Password) = False Then
                    Return False
                End If
                If PINCode.Equals(.PINCode) = False Then
                    Return False
                End If
                If TargetTrackType.Equals(.TargetTrackType) = False Then
                    Return False
                End If
                If TrackID.Equals(.TrackID) = False Then
                    Return False
                End If
                If TrackName.Equals(.TrackName) = False Then
                    Return False
                End If
                ' Nested members are compared by calling Equals on this instance's object with
                ' objInfo's object as the argument, so the outcome depends on how each nested type
                ' defines Equals.
                If FunctionLimit.Equals(.FunctionLimit) = False Then
                    Return False
                End If
                If TotalPrint.Equals(.TotalPrint) = False Then
                    Return False
                End If
                If BwPrint.Equals(.BwPrint) = False Then
                    Return False
                End If
                If ColorPrint.Equals(.ColorPrint) = False Then
                    Return False
                End If
                If ColorSend.Equals(.ColorSend) = False Then
                    Return False
                End If
                If CardAuthData.Equals(.CardAuthData) = False Then
                    Return False
                End If
                If BiometricAuthData.Equals(.BiometricAuthData) = False Then
                    Return False
                End If
                If BiometricAuthData2.Equals(.BiometricAuthData2) = False Then
                    Return False
                End If
                If NumberOfBox.Equals(.NumberOfBox) = False Then
                    Return False
                End If
                If BoxNumberLimit.Equals(.BoxNumberLimit) = False Then
                    Return False
                End If
                If ReferLicence.Equals(.ReferLicence) = False Then
                    Return False
                End If
                If ServerName.Equals(.ServerName) = False Then
                    Return False
                End If
                If SynchronizedTrack.Equals(.SynchronizedTrack) = False Then
                    Return False
                End If
                If IconID.Equals(.IconID) = False Then
                    Return False
                End If
                If AccountStop.Equals(.AccountStop) = False Then
                    Return False
                End If
                If BoxOperation.Equals(.BoxOperation) = False Then
                    Return False
                End If

                If CopyCustomPattern.Equals(.CopyCustomPattern) = False Then
                    Return False
                End If
                If ScanCustomPattern.Equals(.ScanCustomPattern) = False Then
                    Return False
                End If
                If EmpowermentAuthority.Equals(.EmpowermentAuthority) = False Then
                    Return False
                End If
            End With

            ' Reached only when every member matched; the first mismatch above returns False
            ' without checking the rest.
            Return True

        End Function

        ''' <summary>
        ''' アカウント停止
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAccountStop() As Boolean
            Get
                ' An empty or Nothing value is normalized to "Off" in the field itself, so just
                ' reading this property can change what AccountStop returns and what is serialized
                ' afterwards.
                If myAccountStop Is Nothing OrElse myAccountStop.Length = 0 Then
                    myAccountStop = FUNC_OFF
                End If
                ' ToUpper on both sides makes the match case-insensitive: "on", "ON" and "On" give
                ' True, and any other text, such as "Yes", gives False.
                If myAccountStop.ToUpper.Equals(FUNC_ON.ToUpper) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the exact FUNC_ON or FUNC_OFF text, so reading and
                ' writing back through this property turns a stored "on" into "On".
                If value = True Then
                    myAccountStop = FUNC_ON
                Else
                    myAccountStop = FUNC_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property DispAuthNo As String
            Get
                ' IsNumeric decides whether to pad: "12" becomes "0012", "12345" stays "12345"
                ' because PadLeft never truncates, and text that IsNumeric rejects, such as "A1",
                ' gives an empty string.
                Return If(IsNumeric(myAuthNo), myAuthNo.PadLeft(LENGTH_NUMBER, CChar("0")), "")
            End Get
        End Property

        ''' <summary>
        ''' SynchronizedTrack設定
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSynchronizedTrack() As Boolean
            Get
                ' Same normalization as IsAccountStop: reading an empty or Nothing value writes
                ' "Off" into mySynchronizedTrack.
                If mySynchronizedTrack Is Nothing OrElse mySynchronizedTrack.Length = 0 Then
                    mySynchronizedTrack = FUNC_OFF
                End If
                ' Case-insensitive like IsAccountStop, so a stored "ON" reads as True while Equals
                ' would still tell it apart from "On".
                If mySynchronizedTrack.ToUpper.Equals(FUNC_ON.ToUpper) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes only "On" or "Off", whatever text was stored before.
                If value = True Then
                    mySynchronizedTrack = FUNC_ON
                Else
                    mySynchronizedTrack = FUNC_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' デフォルト値設定
        ''' </summary>
        Public Sub SetDefault()


            ' Resets fields in place to the constructor's values, and resets nested objects
            ' through their own SetDefault instead of replacing them, so each nested object must
            ' already be non-Nothing. Unlike the constructor, this leaves OverWritePassword,
            ' PINCode, TargetTrackType and the CopyCustomPattern, ScanCustomPattern and
            ' EmpowermentAuthority objects as they are.
            myAuthNo = ""
            myUserType = "User"
            myAddress = ""
            myUserName = ""
            myPassword = ""
            myTrackID = ""
            myTrackName = ""
            myFunctionLimit.SetDefault()
            myTotalPrint.SetDefault()
            myBwPrint.SetDefault()
            myColorPrint.SetDefault()
            myColorSend.SetDefault()
            myCardAuthData = "NoExist"
            myBiometricAuthData = "NoExist"
            myBiometricAuthData2 = "NoExist"
            myBoxNumberLimit.SetDefault()
            myReferLicence.SetDefault()
            myServerName = ""
            mySynchronizedTrack = FUNC_OFF
            myIconID = "1"
            myAccountStop = FUNC_OFF
            myNumberOfBox = "0"
            myBoxOperation = "Public"

        End Sub

        ''' <summary>
        ''' Three-way result of GetFunctionLimitTriStatus.
        ''' </summary>
        Public Enum LimitTryStatus
            AllEnable
            PartlyDisable
            AllDisable
        End Enum

        ''' <summary>
        ''' 操作制限ｽﾃｰﾀｽ情報
        ''' </summary>
        Public Function GetFunctionLimitTriStatus() As LimitTryStatus
            ' AllEnable needs the five Enable...2 values to equal "All", EnableAddressManualInput
            ' to equal "On" and every IsEnable flag to be True. AllDisable needs the five values
            ' to equal "Off", manual input to be "Off" and every flag to be False.
            With Me
                '全てEnable
                If _
                    .FunctionLimit.EnablePrint2 = "All" AndAlso _
                    .FunctionLimit.EnablePrintSend2 = "All" AndAlso _
                    .FunctionLimit.EnableScan2 = "All" AndAlso _
                    .FunctionLimit.EnableCopy2 = "All" AndAlso _
                    .FunctionLimit.EnableFaxSend2 = "All" AndAlso _
                    .FunctionLimit.IsEnableBox AndAlso _
                    .FunctionLimit.IsEnableScanToUsb AndAlso _
                    .FunctionLimit.EnableAddressManualInput = FUNC_ON AndAlso _
                    .FunctionLimit.IsEnableWebBrowser AndAlso _
                    .FunctionLimit.IsEnableAuthDevice AndAlso _
                    .FunctionLimit.IsEnableMobilePrint AndAlso _
                    .FunctionLimit.IsEnableUsbRead AndAlso _
                    .FunctionLimit.IsEnableFileUpload AndAlso _
                    .FunctionLimit.IsEnableFileDownload _
                    Then
                    ' AndAlso stops at the first failing term, so a single restricted function,
                    ' for example IsEnableBox False with everything else enabled, skips this
                    ' branch and moves on to the AllDisable test.
                    Return LimitTryStatus.AllEnable
                    '全てDisable
                ElseIf _
                    .FunctionLimit.EnablePrint2 = FUNC_OFF AndAlso _
                    .FunctionLimit.EnablePrintSend2 = FUNC_OFF AndAlso _
                    .FunctionLimit.EnableScan2 = FUNC_OFF AndAlso _
                    .FunctionLimit.EnableCopy2 = FUNC_OFF AndAlso _
                    .FunctionLimit.EnableFaxSend2 = FUNC_OFF AndAlso _
                    .FunctionLimit.IsEnableBox = False AndAlso _
                    .FunctionLimit.IsEnableScanToUsb = False AndAlso _
                    .FunctionLimit.EnableAddressManualInput = FUNC_OFF AndAlso _
                    .FunctionLimit.IsEnableWebBrowser = False AndAlso _
                    .FunctionLimit.IsEnableAuthDevice = False AndAlso _
                    .FunctionLimit.IsEnableMobilePrint = False AndAlso _
                    .FunctionLimit.IsEnableUsbRead = False AndAlso _
                    .FunctionLimit.IsEnableFileUpload = False AndAlso _
                    .FunctionLimit.IsEnableFileDownload = False _
                    Then
                    ' Reached only when all fourteen terms show the off state, "Off" for the five
                    ' text values and the manual input setting and False for the eight flags.
                    Return LimitTryStatus.AllDisable
                Else
                    ' Any mix ends here, including an Enable...2 value that is neither "All" nor
                    ' "Off" and the case where everything is enabled except one function, since
                    ' both tests above fail.
                    Return LimitTryStatus.PartlyDisable
                End If
            End With
        End Function

    End Class

End Namespace
