' Holds one user's authentication record as XML-serializable text properties plus five nested
' limit objects, and offers default-filling, deep copying and field-by-field comparison. The
' constructor gives every field a non-Nothing value, so Copy, Equals and SetDefault can call into
' the strings and nested objects without null checks; a setter that stores Nothing breaks that.
' Copy and Equals walk the same twenty serialized properties, calling the nested objects' own Copy
' and Equals. Properties marked XmlIgnore turn the stored "On"/"Off" text and AuthNo into Boolean
' or display form. GetFunctionLimitTriStatus folds the function-limit flags into one
' LimitTryStatus value.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' XmlSerializer uses AuthUserSetting as the XML type name instead of the class name. It builds
    ''' instances through the public parameterless constructor, so elements missing from the XML
    ''' leave the constructor's defaults in place.
    ''' </summary>
    <XmlType(TypeName:="AuthUserSetting")> _
    Public Class CAuthUserSetting
        ''' <summary>
        ''' Width to which DispAuthNo left-pads a numeric AuthNo with zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4
        ''' <summary>
        ''' FUNC_ON and FUNC_OFF are the canonical texts that the IsAccountStop and
        ''' IsSynchronizedTrack setters write. Their getters accept FUNC_ON in any letter case.
        ''' </summary>
        Public Const FUNC_ON As String = "On"
        Public Const FUNC_OFF As String = "Off"

        ''' <summary>
        ''' Text fields start either empty or at fixed words, and numeric-looking values such as "0"
        ''' and "1" are kept as text. Each nested object is created here, so Copy, Equals and
        ''' SetDefault find them non-Nothing.
        ''' </summary>
        Public Sub New()
            myAuthNo = ""
            myUserType = "User"
            myAddress = ""
            myUserName = ""
            ' Stored as Boolean.TrueString, the text "True", not as a Boolean. Equals compares it
            ' case-sensitively, so a "true" read from elsewhere counts as different.
            myOverWritePassword = Boolean.TrueString
            myPassword = ""
            myTargetTrackType = "TrackName"
            myTrackID = ""
            myTrackName = ""
            myFunctionLimit = New CFunctionLimit
            myTotalPrint = New CTotalPrint
            myBwPrint = New CBwPrint
            myColorPrint = New CColorPrint
            myColorSend = New CUserColorSend
            myBiometricAuthData2 = "NoExist"
            myNumberOfBox = "0"
            mySynchronizedTrack = FUNC_OFF
            myIconID = "1"
            myAccountStop = FUNC_OFF
            myBoxOperation = "Public"
        End Sub

        ''' <summary>
        ''' Builds a new instance and copies each property. Strings are immutable and are assigned
        ''' as they are, while each nested object is taken from its own Copy rather than by
        ''' assigning the same reference. A nested property left at Nothing throws
        ''' NullReferenceException here.
        ''' </summary>
        Public Function Copy() As CAuthUserSetting
            Dim objInfo As New CAuthUserSetting
            With objInfo
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .Address = Me.Address
                .UserName = Me.UserName
                .OverWritePassword = Me.OverWritePassword
                .Password = Me.Password
                .TargetTrackType = Me.TargetTrackType
                .TrackID = Me.TrackID
                .TrackName = Me.TrackName
                .FunctionLimit = Me.FunctionLimit.Copy
                .TotalPrint = Me.TotalPrint.Copy
                .BwPrint = Me.BwPrint.Copy
                .ColorPrint = Me.ColorPrint.Copy
                .ColorSend = Me.ColorSend.Copy
                .BiometricAuthData2 = Me.BiometricAuthData2
                .NumberOfBox = Me.NumberOfBox
                .SynchronizedTrack = Me.SynchronizedTrack
                .IconID = Me.IconID
                .AccountStop = Me.AccountStop
                .BoxOperation = Me.BoxOperation
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' すべてのプロパティーについて情報が一致するか確認します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のコピー元オブジェクトを指定します.</param>
        ''' <returns>等しいとき True, 異なるとき False</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthUserSetting) As Boolean
            ' Compares in declaration order with ordinal, case-sensitive String.Equals and returns
            ' False at the first difference. objInfo must not be Nothing, and neither may any
            ' property of this object, or NullReferenceException is thrown; a Nothing string on
            ' objInfo alone only gives False. This is not an override of Object.Equals(Object), so
            ' collections and code holding the object as Object still compare references. Example:
            ' AuthNo "12" and "0012" are unequal even though DispAuthNo shows both as "0012".
            With objInfo
                If Not Me.AuthNo.Equals(.AuthNo) Then
                    Return False
                End If
                If Not Me.UserType.Equals(.UserType) Then
                    Return False
                End If
                If Not Me.Address.Equals(.Address) Then
                    Return False
                End If
                If Not Me.UserName.Equals(.UserName) Then
                    Return False
                End If
                If Not Me.OverWritePassword.Equals(.OverWritePassword) Then
                    Return False
                End If
                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If
                If Not Me.TargetTrackType.Equals(.TargetTrackType) Then
                    Return False
                End If
                If Not Me.TrackID.Equals(.TrackID) Then
                    Return False
                End If
                If Not Me.TrackName.Equals(.TrackName) Then
                    Return False
                End If
                ' Nested comparisons delegate to each nested type's own Equals, so that type's
                ' case rules apply; CBwPrint, for example, ignores letter case in LimitOn.
                If Not Me.FunctionLimit.Equals(.FunctionLimit) Then
                    Return False
                End If
                If Not Me.TotalPrint.Equals(.TotalPrint) Then
                    Return False
                End If
                If Not Me.BwPrint.Equals(.BwPrint) Then
                    Return False
                End If
                If Not Me.ColorPrint.Equals(.ColorPrint) Then
                    Return False
                End If
                If Not Me.ColorSend.Equals(.ColorSend) Then
                    Return False
                End If
                If Not Me.BiometricAuthData2.Equals(.BiometricAuthData2) Then
                    Return False
                End If
                If Not Me.NumberOfBox.Equals(.NumberOfBox) Then
                    Return False
                End If
                ' SynchronizedTrack here and AccountStop below are compared as raw text. So "" and
                ' "Off", or "on" and "On", count as different even though the Boolean wrappers
                ' read them alike. Merely reading IsSynchronizedTrack or IsAccountStop can turn ""
                ' into "Off" and change this result.
                If Not Me.SynchronizedTrack.Equals(.SynchronizedTrack) Then
                    Return False
                End If
                If Not Me.IconID.Equals(.IconID) Then
                    Return False
                End If
                If Not Me.AccountStop.Equals(.AccountStop) Then
                    Return False
                End If
                If Not Me.BoxOperation.Equals(.BoxOperation) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 認証情報 - AuthNo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthNo() As String
            Get
                Return Me.myAuthNo
            End Get
            Set(ByVal value As String)
                Me.myAuthNo = value
            End Set
        End Property
        Private myAuthNo As String

        ''' <summary>
        ''' 手動認証情報 - UserType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserType() As String
            Get
                Return Me.myUserType
            End Get
            Set(ByVal value As String)
                Me.myUserType = value
            End Set
        End Property
        Private myUserType As String

        ''' <summary>
        ''' 手動認証情報 - Address
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal value As String)
                Me.myAddress = value
            End Set
        End Property
        Private myAddress As String

        ''' <summary>
        ''' 手動認証情報 - UserName
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return Me.myUserName
            End Get
            Set(ByVal value As String)
                Me.myUserName = value
            End Set
        End Property
        Private myUserName As String

        ''' <summary>
        ''' 手動認証情報 - OverWritePassword
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OverWritePassword() As String
            Get
                Return Me.myOverWritePassword
            End Get
            Set(ByVal value As String)
                Me.myOverWritePassword = value
            End Set
        End Property
        Private myOverWritePassword As String

        ''' <summary>
        ''' 手動認証情報 - Password
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal value As String)
                Me.myPassword = value
            End Set
        End Property
        Private myPassword As String

        ''' <summary>
        ''' 手動認証情報 - TargetTrackType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TargetTrackType() As String
            Get
                Return Me.myTargetTrackType
            End Get
            Set(ByVal value As String)
                Me.myTargetTrackType = value
            End Set
        End Property
        Private myTargetTrackType As String

        ''' <summary>
        ''' 手動認証情報 - TrackID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackID() As String
            Get
                Return Me.myTrackID
            End Get
            Set(ByVal value As String)
                Me.myTrackID = value
            End Set
        End Property
        Private myTrackID As String

        ''' <summary>
        ''' 手動認証情報 - TrackName
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackName() As String
            Get
                Return Me.myTrackName
            End Get
            Set(ByVal value As String)
                Me.myTrackName = value
            End Set
        End Property
        Private myTrackName As String

        ''' <summary>
        ''' 手動認証情報 - FunctionLimit
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return Me.myFunctionLimit
            End Get
            Set(ByVal value As CFunctionLimit)
                ' The setter stores the given instance itself, as do the other four nested
                ' setters. An object assigned here therefore stays shared with the caller until
                ' Copy is used, and SetDefault resets it in place for every holder.
                Me.myFunctionLimit = value
            End Set
        End Property
        Private myFunctionLimit As CFunctionLimit

        ''' <summary>
        ''' 手動認証情報 - TotalPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TotalPrint() As CTotalPrint
            Get
                Return Me.myTotalPrint
            End Get
            Set(ByVal value As CTotalPrint)
                Me.myTotalPrint = value
            End Set
        End Property
        Private myTotalPrint As CTotalPrint

        ''' <summary>
        ''' 手動認証情報 - BwPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BwPrint() As CBwPrint
            Get
                Return Me.myBwPrint
            End Get
            Set(ByVal value As CBwPrint)
                Me.myBwPrint = value
            End Set
        End Property
        Private myBwPrint As CBwPrint


        ''' <summary>
        ''' 手動認証情報 - ColorPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorPrint() As CColorPrint
            Get
                Return Me.myColorPrint
            End Get
            Set(ByVal value As CColorPrint)
                Me.myColorPrint = value
            End Set
        End Property
        Private myColorPrint As CColorPrint


        ''' <summary>
        ''' 手動認証情報 - ColorSend
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorSend() As CUserColorSend
            Get
                Return Me.myColorSend
            End Get
            Set(ByVal value As CUserColorSend)
                Me.myColorSend = value
            End Set
        End Property
        Private myColorSend As CUserColorSend

        ''' <summary>
        ''' 手動認証情報 - Biometricデータ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BiometricAuthData2() As String
            Get
                Return Me.myBiometricAuthData2
            End Get
            Set(ByVal value As String)
                Me.myBiometricAuthData2 = value
            End Set
        End Property
        Private myBiometricAuthData2 As String

        ''' <summary>
        ''' 登録済ボックス　ボックス数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfBox() As String
            Get
                Return Me.myNumberOfBox
            End Get
            Set(ByVal value As String)
                Me.myNumberOfBox = value
            End Set
        End Property
        ''' <summary>
        ''' The box count is held as text and nothing here parses it. Equals treats "0" and "00" as
        ''' different.
        ''' </summary>
        Private myNumberOfBox As String

        ''' <summary>
        ''' SynchronizedTrack(On/Off)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SynchronizedTrack() As String
            Get
                Return mySynchronizedTrack
            End Get
            Set(ByVal value As String)
                mySynchronizedTrack = value
            End Set
        End Property
        Private mySynchronizedTrack As String

        ''' <summary>
        ''' ログインアイコンID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IconID() As String
            Get
                Return Me.myIconID
            End Get
            Set(ByVal value As String)
                Me.myIconID = value
            End Set
        End Property
        Private myIconID As String

        ''' <summary>
        ''' アカウント停止(ON/OFF)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AccountStop() As String
            Get
                Return myAccountStop
            End Get
            Set(ByVal value As String)
                myAccountStop = value
            End Set
        End Property
        Private myAccountStop As String

        ''' <summary>
        '''  登録済ボックス使用 - Patternで「Public」を選択すると”Public”が設定されます.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxOperation() As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal value As String)
                myBoxOperation = value
            End Set
        End Property
        Private myBoxOperation As String

        ''' <summary>
        ''' サーバー認証の機能制限(印刷)情報 - LimitTryStatus列挙型定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum LimitTryStatus
            ''' <summary>
            ''' Result of GetFunctionLimitTriStatus. Only the two ends are exact cases; every mixed
            ''' or unrecognised combination maps to PartlyDisable.
            ''' </summary>
            AllEnable
            PartlyDisable
            AllDisable
        End Enum

#Region "Functionの取得 Functionメソッド"
        ''' <summary>
        ''' 機能制限(印刷)情報 Enable状態取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetFunctionLimitTriStatus() As LimitTryStatus
            ' Reads only five members of FunctionLimit: the four Enable...2 texts and
            ' IsEnableScanToUsb. A Nothing FunctionLimit throws NullReferenceException.
            With Me
                ' AllEnable needs all four texts to equal "All" and scan-to-USB to be enabled. VB
                ' = treats a Nothing text as empty, so such a text fails this test without
                ' throwing.
                If .FunctionLimit.EnablePrint2 = "All" AndAlso _
                    .FunctionLimit.EnableScan2 = "All" AndAlso _
                    .FunctionLimit.EnableCopy2 = "All" AndAlso _
                    .FunctionLimit.EnableFaxSend2 = "All" AndAlso _
                    .FunctionLimit.IsEnableScanToUsb Then
                    Return LimitTryStatus.AllEnable

                ' AllDisable mirrors the test above, with FUNC_OFF ("Off") in all four texts and
                ' scan-to-USB disabled.
                ElseIf .FunctionLimit.EnablePrint2 = FUNC_OFF AndAlso _
                    .FunctionLimit.EnableScan2 = FUNC_OFF AndAlso _
                    .FunctionLimit.EnableCopy2 = FUNC_OFF AndAlso _
                    .FunctionLimit.EnableFaxSend2 = FUNC_OFF AndAlso _
                    Not .FunctionLimit.IsEnableScanToUsb Then
                    Return LimitTryStatus.AllDisable

                Else
                    ' Example: Print "All", Scan "All", Copy "Off" and FaxSend "All" with
                    ' scan-to-USB on match neither branch and give PartlyDisable. So does any text
                    ' other than "All" or "Off".
                    Return LimitTryStatus.PartlyDisable

                End If
            End With
        End Function
#End Region

        ''' <summary>
        ''' Boolean view of AccountStop that XmlSerializer skips; only the AccountStop text goes
        ''' into the XML.
        ''' </summary>
        <XmlIgnore()> Public Property IsAccountStop() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty AccountStop is rewritten to "Off",
                ' which then shows in AccountStop, Copy and Equals.
                If myAccountStop Is Nothing OrElse myAccountStop.Length = 0 Then
                    myAccountStop = FUNC_OFF
                End If
                ' The match ignores case, so "on" and "ON" read True. Any other text, including
                ' "True", reads False.
                If myAccountStop.ToUpper().Equals(FUNC_ON.ToUpper()) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the canonical "On" or "Off", whatever letter case the stored text
                ' had.
                If value = True Then
                    myAccountStop = FUNC_ON
                Else
                    myAccountStop = FUNC_OFF
                End If
            End Set
        End Property

#Region "AuthNoの表示用プロパティー DispAuthNoプロパティー"
        ''' <summary>
        ''' AuthNoの表示用プロパティー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public ReadOnly Property DispAuthNo() As String
            Get
                ' Only text that IsNumeric accepts is shown; a Nothing, empty or non-numeric
                ' AuthNo gives "".
                If IsNumeric(myAuthNo) = True Then
                    ' Pads on the left to LENGTH_NUMBER characters without truncating: "7" gives
                    ' "0007", while "12345" stays "12345".
                    Return myAuthNo.PadLeft(LENGTH_NUMBER, CType("0", Char))
                End If
                Return ""
            End Get
        End Property
#End Region

#Region "SynchronizedTrack用プロパティ IsSynchronizedTrackプロパティー"
        ''' <summary>
        ''' SynchronizedTrack用プロパティです。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsSynchronizedTrack() As Boolean
            Get
                ' Same normalising side effect as IsAccountStop: reading turns a Nothing or empty
                ' SynchronizedTrack into "Off".
                If mySynchronizedTrack Is Nothing OrElse mySynchronizedTrack.Length = 0 Then
                    mySynchronizedTrack = FUNC_OFF
                End If
                If mySynchronizedTrack.ToUpper().Equals(FUNC_ON.ToUpper()) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySynchronizedTrack = FUNC_ON
                Else
                    mySynchronizedTrack = FUNC_OFF
                End If
            End Set
        End Property

#End Region

#Region "デフォルト値の設定 SetDefaultメソッド"
        ''' <summary>
        ''' デフォルト値の設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets in place rather than creating new objects. The nested objects keep their
            ' identity and are reset by their own SetDefault, so any holder of the same instance
            ' sees the reset. OverWritePassword and TargetTrackType are not assigned here and keep
            ' their current values.
            myAuthNo = ""
            myUserType = "User"
            myAddress = ""
            myUserName = ""
            myPassword = ""
            myTrackID = ""
            myTrackName = ""
            ' Each nested object must be non-Nothing here. Otherwise NullReferenceException is
            ' thrown part-way, leaving the fields above already reset.
            myFunctionLimit.SetDefault()
            myTotalPrint.SetDefault()
            myBwPrint.SetDefault()
            myColorPrint.SetDefault()
            myColorSend.SetDefault()
            myBiometricAuthData2 = "NoExist"
            mySynchronizedTrack = FUNC_OFF
            myIconID = "1"
            myAccountStop = FUNC_OFF
            myNumberOfBox = "0"
            myBoxOperation = "Public"
        End Sub
#End Region

    End Class

End Namespace
