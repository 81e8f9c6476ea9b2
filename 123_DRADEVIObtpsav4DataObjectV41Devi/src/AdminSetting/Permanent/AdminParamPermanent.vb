' Holds a device's permanent administrator settings as plain data classes: authentication device,
' a box with a USB list, paper handling, copy options, counters, date and time, file stamps and
' header/footer stamps. Each class keeps its values in initialized private fields behind
' read/write properties. Each offers a Copy that fills a new instance property by property,
' calling the nested objects' own Copy, and a typed Equals that compares the same properties in
' order and stops at the first difference. The authentication class works out its kind of
' authentication from two strings, checking the method before the card type.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 初期登録の認証機器を行う場合の設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("AuthDevice")> _
    Public Class CAuthDeviceSetting

#Region "･定数宣言（思うに、システムコード表のPARAM_1にデフォルト設定として一般化したほうが良い）"

        ''' <summary>
        ''' 認証方式（設定）：カード
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"

        ''' <summary>
        ''' 認証方式（設定）：バイオメトリック
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"

        ''' <summary>
        ''' 認証方式（設定）：認証を行わない
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DeviceAuthMethod_None As String = "None"

        ''' <summary>
        ''' カードリーダータイプ（設定）：Felica
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_Felica As String = "Felica"
        ''' <summary>
        ''' カードリーダータイプ（設定）：Mifare
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_Mifare As String = "Mifare"

        ''' <summary>
        ''' カードリーダータイプ（設定）：Hid
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_Hid As String = "Hid"

        ''' <summary>
        ''' カードリーダータイプ（設定）：Mifare印刷物•用紙送り
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_MifarePid As String = "MifarePid"

        ''' <summary>
        ''' カードリーダータイプ（設定）：Legic印刷物•用紙送り
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_LegicPid As String = "LegicPid"

        ''' <summary>
        ''' カードリーダータイプ（設定）：進化型SSFC
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_Ssfc As String = "Ssfc"

        ''' <summary>
        ''' カードリーダータイプ（設定）：FCF(一般カード)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_FcfGeneral As String = "FcfGeneral"

        ''' <summary>
        ''' カードリーダータイプ（設定）：FCF(キャンパスPH)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_FcfCampus As String = "FcfCampus"
        ''' <summary>
        ''' カードリーダータイプ（設定）：Hid iClass
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_HidIClass As String = "HidIClass"

#End Region

        ''' <summary>
        ''' 認証方式
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceAuthMethod As String = ""
        ''' <summary>
        ''' (カード認証)設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myCardAuthSetting As New CCardAuthSetting
        ''' <summary>
        ''' (バイオメトリクス認証)設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myBiometricAuthSetting As New CBiometricAuthSetting
        ''' <summary>
        ''' プリントジョブ保管
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrinterJobStoreMode As String = "On"

#Region "プロパティ"
        ''' <summary>
        ''' 認証方式
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DeviceAuthMethod() As String
            Get
                ' IsBiometric, IsCard and IsCardAuth match this value exactly, case included,
                ' against the DeviceAuthMethod_ constants. The default empty string matches none
                ' of them, so AuthDataType reports None until a method is set.
                Return myDeviceAuthMethod
            End Get
            Set(ByVal value As String)
                ' Any string is accepted as it is. A value outside the three constants, such as
                ' "card" in lower case, makes every Is... check return False, and AuthDataType
                ' then gives None.
                myDeviceAuthMethod = value
            End Set
        End Property
        ''' <summary>
        ''' (カード認証)設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CardAuthSetting() As CCardAuthSetting
            Get
                ' This starts as a new instance from the field initializer. The card-type checks
                ' read its CardType, and Copy and Equals call methods on it directly.
                Return myCardAuthSetting
            End Get
            Set(ByVal value As CCardAuthSetting)
                ' This replaces the reference rather than copying it, so the caller and this
                ' object share the same instance afterwards. A Nothing here makes the guarded
                ' card-type checks return False, but Copy and Equals call methods on it.
                myCardAuthSetting = value
            End Set
        End Property
        ''' <summary>
        ''' (バイオメトリクス認証)設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BiometricAuthSetting() As CBiometricAuthSetting
            Get
                ' This starts as a new instance. No Is... method here reads it: IsBiometric looks
                ' only at DeviceAuthMethod.
                Return myBiometricAuthSetting
            End Get
            Set(ByVal value As CBiometricAuthSetting)
                ' Like the card setting, the reference is stored as given and is not copied.
                myBiometricAuthSetting = value
            End Set
        End Property
        ''' <summary>
        ''' プリントジョブ保管
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrinterJobStoreMode() As String
            Get
                ' This is the serialized string form of job storage, with "On" as the default.
                ' IsPrinterJobStoreMode reads and writes the same field as a Boolean.
                Return myPrinterJobStoreMode
            End Get
            Set(ByVal value As String)
                ' No validation is done. Only the exact string "On" reads back as True through
                ' IsPrinterJobStoreMode, so "on" or "" count as off.
                myPrinterJobStoreMode = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer and Copy need this parameterless constructor. Every default comes from the
        ''' field initializers, so a member missing from the XML keeps values such as "On" and the
        ''' empty method.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "コピー関数"
        ''' <summary>
        ''' 自身のディープコピーを実現する関数
        ''' </summary>
        ''' <returns> ディープコピーされた新たなインスタンス </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthDeviceSetting
            ' The new instance starts with fresh default sub-objects. Each one is then replaced
            ' below.
            Dim copyData As New CAuthDeviceSetting
            With copyData
                '自身のプロパティをコピー先へコピーする


                .DeviceAuthMethod = DeviceAuthMethod     '認証方式
                ' The nested settings are cloned through their own Copy so that changing the copy
                ' does not change this instance. The call fails if either sub-object is Nothing.
                .CardAuthSetting = CardAuthSetting.Copy     '(カード認証)設定
                .BiometricAuthSetting = BiometricAuthSetting.Copy       '(バイオメトリクス認証)設定
                ' Strings are immutable, so assigning them shares nothing that could be changed
                ' later.
                .PrinterJobStoreMode = PrinterJobStoreMode  'プリントジョブ保管

            End With
            ' The result is independent of this instance and can be edited or compared with it.
            Return copyData
        End Function
#End Region


#Region "比較処理"

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
            'byrefに対応
            Dim TmpInfo As CAuthDeviceSetting
            ' The comparison order is method, card setting, biometric setting, then job storage,
            ' and the first mismatch returns False. objInfo must not be Nothing, and neither may
            ' this instance's own strings, because Equals is called on them. A Nothing string on
            ' the other side just counts as different.
            TmpInfo = objInfo

            '認証方式
            If DeviceAuthMethod.Equals(TmpInfo.DeviceAuthMethod) = False Then
                Return False
            End If
            '(カード認証)設定
            If CardAuthSetting.Equals(TmpInfo.CardAuthSetting) = False Then
                ' Nested settings are compared with their own Equals, so how deep the comparison
                ' goes depends on those classes.
                Return False
            End If
            '(バイオメトリクス認証)設定
            If BiometricAuthSetting.Equals(TmpInfo.BiometricAuthSetting) = False Then
                Return False
            End If
            'プリントジョブ保管
            If PrinterJobStoreMode.Equals(TmpInfo.PrinterJobStoreMode) = False Then
                ' String.Equals here is ordinal and case-sensitive, so "On" and "on" count as
                ' different.
                Return False
            End If

            ' Clearing the local alias does not touch the caller's object, since objInfo is passed
            ' ByVal.
            TmpInfo = Nothing
            ' True is reached only after all four properties matched.
            Return True

        End Function
#End Region

        ''' <summary>
        ''' ブール型のPrinterJobStoreMode プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get
                ' Only the exact value "On" gives True. "Off", an empty string, or any other
                ' spelling gives False.
                If myPrinterJobStoreMode = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two normal strings, "On" or "Off", so a
                ' round trip through this property normalizes odd values such as "on".
                If value = False Then
                    myPrinterJobStoreMode = "Off"
                Else
                    myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property


        ''' <summary>
        ''' No values are given, so the members are numbered from 0: Biometric is 0 and None is 10.
        ''' Reordering or inserting members changes the numbers of any value stored as an integer.
        ''' </summary>
        Public Enum AuthDataTypeEnum
            Biometric
            Felica
            Mifare
            Hid
            MifarePid
            LegicPid
            Ssfc
            FcfGeneral
            FcfCampus
            HidIClass
            None
        End Enum
        ''' <summary>
        ''' This is computed on every read and has no setter, so XmlSerializer leaves it out. Its
        ''' result depends on DeviceAuthMethod and CardAuthSetting.CardType.
        ''' </summary>
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                ' The biometric check comes first, so a "BiometricAuth" method returns Biometric
                ' whatever card type is stored.
                If Me.IsBiometric Then
                    Return AuthDataTypeEnum.Biometric
                ElseIf Not Me.IsCard Then
                    ' When the method is neither biometric nor card, for example "None" or "", the
                    ' card type is ignored and the result is None. All later branches therefore
                    ' run only for "CardAuth".
                    Return AuthDataTypeEnum.None

                ElseIf Me.IsFelica Then
                    ' Example: method "CardAuth" with CardType "Felica". IsBiometric is False,
                    ' IsCard is True and IsFelica is True, so the result is Felica.
                    Return AuthDataTypeEnum.Felica
                ElseIf Me.IsMifare Then
                    Return AuthDataTypeEnum.Mifare
                ElseIf Me.CardAuthSetting.IsHid Then
                    ' From here through FcfCampus, the checks call CardAuthSetting's own Is...
                    ' methods, not the same-named methods of this class. Changing the card-type
                    ' rules here therefore does not affect these branches.
                    Return AuthDataTypeEnum.Hid
                ElseIf Me.CardAuthSetting.IsMifarePid Then
                    Return AuthDataTypeEnum.MifarePid
                ElseIf Me.CardAuthSetting.IsLegicPid Then
                    Return AuthDataTypeEnum.LegicPid
                ElseIf Me.CardAuthSetting.IsSsfc Then
                    Return AuthDataTypeEnum.Ssfc
                ElseIf Me.CardAuthSetting.IsFcfGeneral Then
                    Return AuthDataTypeEnum.FcfGeneral
                ElseIf Me.CardAuthSetting.IsFcfCampus Then
                    Return AuthDataTypeEnum.FcfCampus
                ElseIf Me.IsHidIClass Then

                    ' Of the card-type branches, only this one and the first two use this class's
                    ' own checks.
                    Return AuthDataTypeEnum.HidIClass
                Else
                    ' This is reached for "CardAuth" with an empty or unrecognized card type, such
                    ' as a misspelled "felica", so card authentication with no known reader also
                    ' reports None.
                    Return AuthDataTypeEnum.None
                End If
            End Get
        End Property


        Public Function IsBiometric() As Boolean
            ' Nothing and "" are handled before the comparison, and both give False. Otherwise
            ' only the exact constant "BiometricAuth" gives True.
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then
                Return False
            ElseIf CAuthDeviceSetting.DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsFelica() As Boolean
            ' The card type counts only when the method is "CardAuth". A stored "Felica" under
            ' "BiometricAuth" still returns False.
            If Me.IsCard = False Then
                Return False
            Else
                ' A missing card setting means there is no reader type, which gives False rather
                ' than an exception.
                If Me.CardAuthSetting Is Nothing Then
                    Return False
                End If

                ' An empty or missing CardType matches no reader. Only the exact string "Felica"
                ' gives True.
                If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                    Return False
                ElseIf CAuthDeviceSetting.CardType_Felica.Equals(Me.CardAuthSetting.CardType) Then

                    Return True
                Else
                    Return False
                End If
            End If
        End Function

        Public Function IsMifare() As Boolean
            ' This follows the same three guards as IsFelica (method, setting present, CardType
            ' not empty) and then compares with CardType_Mifare.
            If Me.IsCard = False Then
                Return False
            Else
                If Me.CardAuthSetting Is Nothing Then
                    Return False
                End If

                If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                    Return False
                ElseIf CAuthDeviceSetting.CardType_Mifare.Equals(Me.CardAuthSetting.CardType) Then

                    ' "MifarePid" does not match here, because the comparison is whole-string and
                    ' not by prefix.
                    Return True
                Else
                    Return False
                End If
            End If
        End Function

        Public Function IsHid() As Boolean
            ' This has the same guard sequence as the other card checks and matches CardType_Hid.
            ' "HidIClass" is a separate type and returns False here.
            If Me.IsCard = False Then
                Return False
            Else
                If Me.CardAuthSetting Is Nothing Then
                    Return False
                End If

                If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                    Return False
                ElseIf CAuthDeviceSetting.CardType_Hid.Equals(Me.CardAuthSetting.CardType) Then

                    Return True
                Else
                    Return False
                End If
            End If
        End Function

        Public Function IsMifarePid() As Boolean
            ' This matches only the exact constant "MifarePid" after the usual card and null
            ' guards.
            If Me.IsCard = False Then
                Return False
            Else
                If Me.CardAuthSetting Is Nothing Then
                    Return False
                End If

                If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                    Return False
                ElseIf CAuthDeviceSetting.CardType_MifarePid.Equals(Me.CardAuthSetting.CardType) Then

                    Return True
                Else
                    Return False
                End If
            End If
        End Function

        Public Function IsLegicPid() As Boolean
            ' This matches only the exact constant "LegicPid" after the usual card and null
            ' guards.
            If Me.IsCard = False Then
                Return False
            Else
                If Me.CardAuthSetting Is Nothing Then
                    Return False
                End If

                If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                    Return False
                ElseIf CAuthDeviceSetting.CardType_LegicPid.Equals(Me.CardAuthSetting.CardType) Then

                    Return True
                Else
                    Return False
                End If
            End If
        End Function


        Public Function IsSsfc() As Boolean
            ' Not IsCard is equivalent to IsCard = False in the sibling methods, so the guard
            ' works the same way.
            If Not Me.IsCard Then
                Return False
            Else
                If Me.CardAuthSetting Is Nothing Then
                    Return False
                End If

                If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                    Return False
                ElseIf CAuthDeviceSetting.CardType_Ssfc.Equals(Me.CardAuthSetting.CardType) Then

                    ' True only for exactly "Ssfc". Any other casing fails the ordinal comparison.
                    Return True
                Else
                    Return False
                End If
            End If
        End Function
        Public Function IsFcfGeneral() As Boolean
            ' This follows the same guards as the sibling checks and then compares with
            ' CardType_FcfGeneral.
            If Not Me.IsCard Then
                Return False
            Else
                If Me.CardAuthSetting Is Nothing Then
                    Return False
                End If

                If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                    Return False
                ElseIf CAuthDeviceSetting.CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType) Then

                    Return True
                Else
                    Return False
                End If
            End If
        End Function

        Public Function IsFcfCampus() As Boolean
            ' This follows the same guards and compares with CardType_FcfCampus. The general FCF
            ' type "FcfGeneral" does not match.
            If Not Me.IsCard Then
                Return False
            Else
                If Me.CardAuthSetting Is Nothing Then
                    Return False
                End If

                If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                    Return False
                ElseIf CAuthDeviceSetting.CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType) Then

                    Return True
                Else
                    Return False
                End If
            End If
        End Function
        Public Function IsHidIClass() As Boolean

            ' Only the "CardAuth" method lets the CardType comparison below run.
            If Me.IsCard = False Then
                Return False
            Else
                If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                    Return False
                ElseIf CAuthDeviceSetting.CardType_HidIClass.Equals(Me.CardAuthSetting.CardType) Then

                    ' True only for exactly "HidIClass". Plain "Hid" is reported by IsHid instead.
                    Return True
                Else
                    Return False
                End If
            End If
        End Function

        Public Function IsCard() As Boolean
            ' Nothing and "" give False first. Otherwise only the exact constant "CardAuth" gives
            ' True.
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then
                Return False
            ElseIf CAuthDeviceSetting.DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsCardAuth() As Boolean

            ' Select Case on a String treats Nothing like "", so Nothing gives False without an
            ' exception. The results are the same as IsCard for every input.
            Select Case Me.DeviceAuthMethod
                Case CAuthDeviceSetting.DeviceAuthMethod_CardAuth
                    Return True

                Case Else
                    Return False
            End Select
        End Function


    End Class

    ''' <summary>
    ''' BOX
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBox
        ''' <summary>
        ''' USB一覧
        ''' </summary>
        ''' <remarks></remarks>
        Private myUsbList As New CUsbList
#Region "プロパティ"
        ''' <summary>
        ''' USB一覧
        ''' </summary>
        ''' <remarks></remarks>
        Public Property UsbList() As CUsbList
            Get
                ' The USB list starts as a new instance from the field initializer.
                Return myUsbList
            End Get
            Set(ByVal value As CUsbList)
                ' The reference is stored as given. Copy builds a separate list instead.
                myUsbList = value
            End Set
        End Property
#End Region
#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer and Copy use this constructor. The USB list comes from the field
        ''' initializer.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "コピー関数"
        ''' <summary>
        ''' 自身のディープコピーを実現する関数
        ''' </summary>
        ''' <returns> ディープコピーされた新たなインスタンス </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBox
            ' The new box's default list is replaced by a copy of this one's list.
            Dim copyData As New CBox
            With copyData
                '自身のプロパティをコピー先へコピーする


                .UsbList = UsbList.Copy     'USB一覧

            End With
            ' The returned box shares no list instance with this one.
            Return copyData
        End Function
#End Region


#Region "比較処理"

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean
            'byrefに対応
            Dim TmpInfo As CBox
            ' objInfo must not be Nothing. Equality rests entirely on the USB list's own Equals.
            TmpInfo = objInfo

            'USB一覧
            If UsbList.Equals(TmpInfo.UsbList) = False Then
                ' This returns as soon as the lists differ.
                Return False
            End If

            TmpInfo = Nothing
            ' True means the single compared property, the USB list, matched.
            Return True

        End Function
#End Region
    End Class

    ''' <summary>
    ''' 用紙処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommonPaperHandling
        ''' <summary>
        ''' 自動トレイ切替
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoTraySelect As New CAutoTraySelect

        ''' <summary>
        ''' トレイと用紙の不一致時の動作
        ''' </summary>
        ''' <remarks></remarks>
        ''' <remarks></remarks>
        Private myTrayUnmatch As String = ""

        ''' <summary>
        '''　リストプリント出力トレイ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <remarks></remarks>
        Private myListPrintTray As String = ""

        ''' <summary>
        ''' 受取印刷
        ''' </summary>
        ''' <remarks></remarks>
        ''' <remarks></remarks>
        Private myReceivePrint As New CReceivePrint

        ''' <summary>
        ''' ジョブオフセット
        ''' </summary>
        ''' <remarks></remarks>
        ''' <remarks></remarks>
        Private myJobOffset As String = ""

        ''' <summary>
        ''' コピー中の印刷ジョブ制御
        ''' </summary>
        ''' <remarks></remarks>
        ''' <remarks></remarks>
        Private myControlPrintJobWhenCopying As String = ""

        ''' <summary>
        ''' 出力フォルダー優先順
        ''' </summary>
        ''' <remarks></remarks>
        ''' <remarks></remarks>
        Private myOutputTrayPriority As New Parameter.COutputTrayPriority

        ''' <summary>
        ''' フィニッシャー警告
        ''' </summary>
        ''' <remarks></remarks>
        ''' <remarks></remarks>
        Private myFinisherWaring As String = ""

        ''' <summary>
        ''' 白紙プリント
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrintBlankPage As String = ""

        ''' <summary>
        ''' BIN設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myBinSetting As New CBinSetting

#Region "プロパティ"
        ''' <summary>
        ''' 自動トレイ切替
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                ' This is a nested object created by the field initializer, and Copy clones it
                ' through its own Copy.
                Return myAutoTraySelect
            End Get
            Set(ByVal value As CAutoTraySelect)
                myAutoTraySelect = value
            End Set
        End Property

        ''' <summary>
        ''' トレイと用紙の不一致時の動作
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TrayUnmatch() As String
            Get
                ' All string settings in this class default to "", so a freshly built instance
                ' compares equal to another fresh one only if the nested objects' Equals agree as
                ' well.
                Return myTrayUnmatch
            End Get
            Set(ByVal value As String)
                myTrayUnmatch = value
            End Set
        End Property

        ''' <summary>
        '''　リストプリント出力トレイ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ListPrintTray() As String
            Get
                ' Any string is stored without checks. Equals compares it ordinally.
                Return myListPrintTray
            End Get
            Set(ByVal value As String)
                myListPrintTray = value
            End Set
        End Property

        ''' <summary>
        ''' 受取印刷
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ReceivePrint() As CReceivePrint
            Get
                ' The nested object is replaced by reference in the setter and deep-copied only
                ' through Copy.
                Return myReceivePrint
            End Get
            Set(ByVal value As CReceivePrint)
                myReceivePrint = value
            End Set
        End Property

        ''' <summary>
        ''' ジョブオフセット
        ''' </summary>
        ''' <remarks></remarks>
        Public Property JobOffset() As String
            Get
                ' No validation is done. An empty value is the default and is kept as it is by
                ' Copy.
                Return myJobOffset
            End Get
            Set(ByVal value As String)
                myJobOffset = value
            End Set
        End Property

        ''' <summary>
        ''' コピー中の印刷ジョブ制御
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ControlPrintJobWhenCopying() As String
            Get
                ' This plain string is copied and compared like the other string settings.
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal value As String)
                myControlPrintJobWhenCopying = value
            End Set
        End Property

        ''' <summary>
        '''  出力フォルダー優先順
        ''' </summary>
        ''' <remarks></remarks>
        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                ' The type here is Parameter.COutputTrayPriority, reached through the imported
                ' Parameter namespace.
                Return myOutputTrayPriority
            End Get
            Set(ByVal value As COutputTrayPriority)
                myOutputTrayPriority = value
            End Set
        End Property

        ''' <summary>
        ''' フィニッシャー警告
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FinisherWaring() As String
            Get
                ' The name FinisherWaring is also the property name used for XML, so renaming it
                ' would change the serialized element.
                Return myFinisherWaring
            End Get
            Set(ByVal value As String)
                myFinisherWaring = value
            End Set
        End Property

        ''' <summary>
        ''' 白紙プリント
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintBlankPage() As String
            Get
                ' Any string is stored without checks and defaults to "".
                Return myPrintBlankPage
            End Get
            Set(ByVal value As String)
                myPrintBlankPage = value
            End Set
        End Property

        ''' <summary>
        ''' BIN設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BinSetting() As CBinSetting
            Get
                ' This nested object is copied through its own Copy and compared through its own
                ' Equals.
                Return myBinSetting
            End Get
            Set(ByVal value As CBinSetting)
                ' Assigning Nothing here would make Copy and Equals fail when they call methods on
                ' it.
                myBinSetting = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer and Copy use this constructor. Every default comes from the field
        ''' initializers.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "コピー関数"
        ''' <summary>
        ''' 自身のディープコピーを実現する関数
        ''' </summary>
        ''' <returns> ディープコピーされた新たなインスタンス </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonPaperHandling
            ' The new instance starts with fresh sub-objects, and each is replaced below.
            Dim copyData As New CCommonPaperHandling
            With copyData
                '自身のプロパティをコピー先へコピーする

                .AutoTraySelect = AutoTraySelect.Copy   '自動トレイ切替
                ' The strings are assigned directly because they are immutable. Only the four
                ' nested objects need Copy.
                .TrayUnmatch = TrayUnmatch   'トレイと用紙の不一致時の動作
                .ListPrintTray = ListPrintTray   '　リストプリント出力トレイ
                .ReceivePrint = ReceivePrint.Copy   '　受取印刷
                .JobOffset = JobOffset     '　ジョブオフセット
                .ControlPrintJobWhenCopying = ControlPrintJobWhenCopying  '　コピー中の印刷ジョブ制御
                .OutputTrayPriority = OutputTrayPriority.Copy '　出力フォルダー優先順
                .FinisherWaring = FinisherWaring  '　フィニッシャー警告
                .PrintBlankPage = PrintBlankPage  '　白紙プリント
                ' The bin settings are cloned last, and the order has no effect because each
                ' assignment is independent.
                .BinSetting = BinSetting.Copy   '　ＢＩＮ設定

            End With
            ' The returned object can be changed without touching this instance.
            Return copyData
        End Function
#End Region


#Region "比較処理"

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            'byrefに対応
            Dim TmpInfo As CCommonPaperHandling
            ' Properties are compared in the same order as Copy assigns them, and the first
            ' difference returns False. objInfo, this instance's strings and its nested objects
            ' must not be Nothing.
            TmpInfo = objInfo

            '自動トレイ切替
            If AutoTraySelect.Equals(TmpInfo.AutoTraySelect) = False Then
                Return False
            End If
            'トレイと用紙の不一致時の動作
            If TrayUnmatch.Equals(TmpInfo.TrayUnmatch) = False Then
                Return False
            End If
            '　リストプリント出力トレイ
            If ListPrintTray.Equals(TmpInfo.ListPrintTray) = False Then
                Return False
            End If
            '　受取印刷
            If ReceivePrint.Equals(TmpInfo.ReceivePrint) = False Then
                ' Nested objects use their own Equals, so what counts as equal for them is defined
                ' there.
                Return False
            End If
            '　ジョブオフセット
            If JobOffset.Equals(TmpInfo.JobOffset) = False Then
                Return False
            End If
            '　コピー中の印刷ジョブ制御
            If ControlPrintJobWhenCopying.Equals(TmpInfo.ControlPrintJobWhenCopying) = False Then
                Return False
            End If
            '　出力フォルダー優先順
            If OutputTrayPriority.Equals(TmpInfo.OutputTrayPriority) = False Then
                Return False
            End If
            '　フィニッシャー警告
            If FinisherWaring.Equals(TmpInfo.FinisherWaring) = False Then
                ' Ordinal comparison makes "" and Nothing on the other side count as different.
                Return False
            End If
            '　白紙プリント
            If PrintBlankPage.Equals(TmpInfo.PrintBlankPage) = False Then
                Return False
            End If
            '　ＢＩＮ設定
            If BinSetting.Equals(TmpInfo.BinSetting) = False Then
                Return False
            End If


            ' Clearing the local alias has no effect on the argument.
            TmpInfo = Nothing
            ' True only after all ten properties matched.
            Return True

        End Function

#End Region
    End Class

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCopySetting
        ''' <summary>
        ''' オート認証
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoSort As String = ""


        ''' <summary>
        '''自動変倍・機能優先順
        ''' </summary>
        ''' <remarks></remarks>
        Private myMagnification As String = ""

        ''' <summary>
        ''' A6定形サイズのある自動用紙選択
        ''' </summary>
        ''' <remarks></remarks>
        Private myA6WithPaostCard As String = ""


        ''' <summary>
        ''' 縮小コピー
        ''' </summary>
        ''' <remarks></remarks>
        Private mySmallSizeCopy As String = ""

        ''' <summary>
        ''' 自動小冊子
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoBooklet As String = ""


        ''' <summary>
        ''' 間紙のトレイ
        ''' </summary>
        ''' <remarks></remarks>
        Private myInterSheetTray As String = ""

        ''' <summary>
        ''' 優先白紙トレイ
        ''' </summary>
        ''' <remarks></remarks>
        Private myPriorityBrankSheetTray As String = ""


        ''' <summary>
        ''' AMS選択
        ''' </summary>
        ''' <remarks></remarks>
        Private myAmsSelect As New CAmsSelect

        ''' <summary>
        ''' トレイを強制選択
        ''' </summary>
        ''' <remarks></remarks>
        Private myForceTraySelect As String = ""

        ''' <summary>
        ''' 表裏反転用紙
        ''' </summary>
        ''' <remarks></remarks>
        Private myReversePaper As String = ""

        ''' <summary>
        ''' 原稿台コピー原稿方向
        ''' </summary>
        ''' <remarks></remarks>
        Private myPlatenCopyDirection As String = ""

        ''' <summary>
        ''' 有効けたシフト
        ''' </summary>
        ''' <remarks></remarks>
        Private myValidDigitShiftValue As String = ""

        ''' <summary>
        ''' 3つ折り（Z折り）コピー面
        ''' </summary>
        ''' <remarks></remarks>
        Private myThreeFoldingSide As String = ""

#Region "プロパティ"
        ''' <summary>
        ''' オート認証
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AutoSort() As String
            Get
                ' The property name AutoSort is paired with a field comment about authentication.
                ' The code only stores, copies and compares the string.
                Return myAutoSort
            End Get
            Set(ByVal value As String)
                myAutoSort = value
            End Set
        End Property
        ''' <summary>
        '''自動変倍・機能優先順
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Magnification() As String
            Get
                ' All string settings here default to "" and are stored without validation.
                Return myMagnification
            End Get
            Set(ByVal value As String)
                myMagnification = value
            End Set
        End Property
        ''' <summary>
        ''' A6定形サイズのある自動用紙選択
        ''' </summary>
        ''' <remarks></remarks>
        Public Property A6WithPaostCard() As String
            Get
                ' The name A6WithPaostCard is used as it stands for XML and by callers, so
                ' renaming changes both.
                Return myA6WithPaostCard
            End Get
            Set(ByVal value As String)
                myA6WithPaostCard = value
            End Set
        End Property
        ''' <summary>
        ''' 縮小コピー
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SmallSizeCopy() As String
            Get
                ' This plain string is copied by assignment and compared ordinally.
                Return mySmallSizeCopy
            End Get
            Set(ByVal value As String)
                mySmallSizeCopy = value
            End Set
        End Property
        ''' <summary>
        ''' 自動小冊子
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal value As String)
                myAutoBooklet = value
            End Set
        End Property

        ''' <summary>
        ''' 間紙のトレイ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property InterSheetTray() As String
            Get
                ' This plain string defaults to "".
                Return myInterSheetTray
            End Get
            Set(ByVal value As String)
                myInterSheetTray = value
            End Set
        End Property

        ''' <summary>
        ''' 優先白紙トレイ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PriorityBrankSheetTray() As String
            Get
                ' The name PriorityBrankSheetTray is kept as it stands, and it is also the
                ' serialized name.
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal value As String)
                myPriorityBrankSheetTray = value
            End Set
        End Property

        ''' <summary>
        ''' AMS選択
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AmsSelect() As CAmsSelect
            Get
                ' This is the only nested object in this class. Copy and Equals go through its own
                ' methods.
                Return myAmsSelect
            End Get
            Set(ByVal value As CAmsSelect)
                myAmsSelect = value
            End Set
        End Property

        ''' <summary>
        '''  トレイを強制選択
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ForceTraySelect() As String
            Get
                ' This plain string is copied and compared like the others.
                Return myForceTraySelect
            End Get
            Set(ByVal value As String)
                myForceTraySelect = value
            End Set
        End Property

        ''' <summary>
        ''' 表裏反転用紙
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal value As String)
                myReversePaper = value
            End Set
        End Property

        ''' <summary>
        ''' 原稿台コピー原稿方向
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PlatenCopyDirection() As String
            Get
                ' Any string is stored without checks.
                Return myPlatenCopyDirection
            End Get
            Set(ByVal value As String)
                myPlatenCopyDirection = value
            End Set
        End Property

        ''' <summary>
        ''' 有効けたシフト
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ValidDigitShiftValue() As String
            Get
                ' This is kept as a string even though its name suggests a number. No parsing is
                ' done here.
                Return myValidDigitShiftValue
            End Get
            Set(ByVal value As String)
                myValidDigitShiftValue = value
            End Set
        End Property

        ''' <summary>
        ''' 3つ折り（Z折り）コピー面
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ThreeFoldingSide() As String
            Get
                ' The last property is compared last by Equals.
                Return myThreeFoldingSide
            End Get
            Set(ByVal value As String)
                myThreeFoldingSide = value
            End Set
        End Property


#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer and Copy use this constructor. The defaults come from the field
        ''' initializers.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "コピー関数"
        ''' <summary>
        ''' 自身のディープコピーを実現する関数
        ''' </summary>
        ''' <returns> ディープコピーされた新たなインスタンス </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCopySetting
            ' Each of the thirteen properties is assigned in turn.
            Dim copyData As New CCopySetting
            With copyData
                '自身のプロパティをコピー先へコピーする

                .AutoSort = AutoSort     'オート認証
                .Magnification = Magnification     '自動変倍・機能優先順
                .A6WithPaostCard = A6WithPaostCard     'A6定形サイズのある自動用紙選択
                .SmallSizeCopy = SmallSizeCopy    '縮小コピー
                .AutoBooklet = AutoBooklet   '自動小冊子
                .InterSheetTray = InterSheetTray    '間紙のトレイ
                .PriorityBrankSheetTray = PriorityBrankSheetTray   '優先白紙トレイ
                ' AmsSelect is the only value cloned with Copy. The others are immutable strings.
                .AmsSelect = AmsSelect.Copy    'AMS選択
                .ForceTraySelect = ForceTraySelect   'トレイを強制選択
                .ReversePaper = ReversePaper   '表裏反転用紙
                .PlatenCopyDirection = PlatenCopyDirection   '原稿台コピー原稿方向
                .ValidDigitShiftValue = ValidDigitShiftValue   '有効けたシフト
                .ThreeFoldingSide = ThreeFoldingSide   '3つ折り（Z折り）コピー面

            End With
            ' The returned instance shares only immutable strings with this one.
            Return copyData
        End Function
#End Region


#Region "比較処理"

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean
            'byrefに対応
            Dim TmpInfo As CCopySetting
            ' The comparison follows the same order as Copy. objInfo and this instance's values
            ' must not be Nothing, and the first difference returns False.
            TmpInfo = objInfo

            'オート認証
            If AutoSort.Equals(TmpInfo.AutoSort) = False Then
                Return False
            End If
            '自動変倍・機能優先順
            If Magnification.Equals(TmpInfo.Magnification) = False Then
                Return False
            End If
            'A6定形サイズのある自動用紙選択
            If A6WithPaostCard.Equals(TmpInfo.A6WithPaostCard) = False Then
                Return False
            End If
            '縮小コピー
            If SmallSizeCopy.Equals(TmpInfo.SmallSizeCopy) = False Then
                Return False
            End If
            '自動小冊子
            If AutoBooklet.Equals(TmpInfo.AutoBooklet) = False Then
                Return False
            End If
            '間紙のトレイ
            If InterSheetTray.Equals(TmpInfo.InterSheetTray) = False Then
                Return False
            End If
            '優先白紙トレイ
            If PriorityBrankSheetTray.Equals(TmpInfo.PriorityBrankSheetTray) = False Then
                Return False
            End If

            'AMS選択
            If AmsSelect.Equals(TmpInfo.AmsSelect) = False Then
                ' The nested AMS selection decides equality through its own Equals.
                Return False
            End If
            'トレイを強制選択
            If ForceTraySelect.Equals(TmpInfo.ForceTraySelect) = False Then
                Return False
            End If
            '表裏反転用紙
            If ReversePaper.Equals(TmpInfo.ReversePaper) = False Then
                Return False
            End If
            '原稿台コピー原稿方向
            If PlatenCopyDirection.Equals(TmpInfo.PlatenCopyDirection) = False Then
                Return False
            End If
            '有効けたシフト
            If ValidDigitShiftValue.Equals(TmpInfo.ValidDigitShiftValue) = False Then
                Return False
            End If
            '3つ折り（Z折り）コピー面
            If ThreeFoldingSide.Equals(TmpInfo.ThreeFoldingSide) = False Then
                ' Ordinal comparison means case differences count as changes.
                Return False
            End If

            TmpInfo = Nothing
            ' True only after all thirteen properties matched.
            Return True

        End Function

#End Region
    End Class

    ''' <summary>
    ''' カウンター
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCounter
        ''' <summary>
        ''' サイズ別カウンター設定一覧
        ''' </summary>
        ''' <remarks></remarks>
        Private mySizeCounterSettingList As New CSizeCounterSettingCollection


#Region "プロパティ"
        ''' <summary>
        ''' サイズ別カウンター設定一覧
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SizeCounterSettingList() As CSizeCounterSettingCollection
            Get
                ' The collection starts empty-constructed from the field initializer.
                Return mySizeCounterSettingList
            End Get
            Set(ByVal value As CSizeCounterSettingCollection)
                ' The reference is stored as given. Copy produces a separate collection.
                mySizeCounterSettingList = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer and Copy use this constructor.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "コピー関数"
        ''' <summary>
        ''' 自身のディープコピーを実現する関数
        ''' </summary>
        ''' <returns> ディープコピーされた新たなインスタンス </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCounter
            ' The counter list is replaced by a copy made through the collection's own Copy.
            Dim copyData As New CCounter
            With copyData
                '自身のプロパティをコピー先へコピーする

                .SizeCounterSettingList = SizeCounterSettingList.Copy '　サイズ別カウンター設定一覧
            End With
            Return copyData
        End Function
#End Region

#Region "比較処理"

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean
            'byrefに対応
            Dim TmpInfo As CCounter
            ' objInfo must not be Nothing. Equality depends on the collection's Equals.
            TmpInfo = objInfo

            'サイズ別カウンター設定一覧
            If SizeCounterSettingList.Equals(TmpInfo.SizeCounterSettingList) = False Then
                Return False
            End If

            TmpInfo = Nothing
            ' True means the one compared collection matched.
            Return True

        End Function
#End Region
    End Class

    ''' <summary>
    ''' 日時設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDateTimeSetting
        ''' <summary>
        ''' 共通日時設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myComDateTime As New CCommonTime
        ''' <summary>
        ''' サマータイム
        ''' </summary>
        ''' <remarks></remarks>
        Private mySummerTime As New CSummerTime

#Region "プロパティ"
        ''' <summary>
        ''' 共通日時設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ComDateTime() As CCommonTime
            Get
                ' This holds the date and time parts that Update writes into.
                Return myComDateTime
            End Get
            Set(ByVal value As CCommonTime)
                myComDateTime = value
            End Set
        End Property
        ''' <summary>
        ''' サマータイム
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SummerTime() As CSummerTime
            Get
                ' Update never changes this, so summer-time settings stay as they were.
                Return mySummerTime
            End Get
            Set(ByVal value As CSummerTime)
                ' The reference is stored as given.
                mySummerTime = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer and Copy use this constructor. Both parts are new instances from the
        ''' initializers.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "コピー関数"
        ''' <summary>
        ''' 自身のディープコピーを実現する関数
        ''' </summary>
        ''' <returns> ディープコピーされた新たなインスタンス </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateTimeSetting
            ' Both nested parts are cloned, so the copy's time can be updated on its own.
            Dim copyData As New CDateTimeSetting
            With copyData
                '自身のプロパティをコピー先へコピーする

                .ComDateTime = ComDateTime.Copy     '　共通日時設定
                .SummerTime = SummerTime.Copy       '　サマータイム

            End With
            ' The returned instance shares no nested objects with this one.
            Return copyData
        End Function
#End Region

#Region "比較処理"

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            'byrefに対応
            Dim TmpInfo As CDateTimeSetting
            ' The common time is compared before summer time, and objInfo must not be Nothing.
            TmpInfo = objInfo

            '　共通日時設定
            If ComDateTime.Equals(TmpInfo.ComDateTime) = False Then
                Return False
            End If
            'サマータイム
            If SummerTime.Equals(TmpInfo.SummerTime) = False Then
                Return False
            End If


            TmpInfo = Nothing
            ' True only when both nested parts matched.
            Return True

        End Function
#End Region

        ''' <summary>
        ''' 日時の更新
        ''' </summary>
        ''' <param name="_DateTime"></param>
        ''' <remarks></remarks>
        Public Sub Update(ByVal _DateTime As DateTime)

            ' Each part is written as Integer.ToString with no zero padding. For month 3, day 5, 9
            ' hours and 7 minutes, the stored values are "3", "5", "9" and "7". Seconds and
            ' smaller units are dropped, and summer time is left unchanged.
            ComDateTime.Year = _DateTime.Year.ToString
            ComDateTime.Month = _DateTime.Month.ToString
            ComDateTime.Day = _DateTime.Day.ToString
            ComDateTime.Hour = _DateTime.Hour.ToString
            ' Minute is the smallest part stored. A second Update within the same minute writes
            ' the same strings.
            ComDateTime.Minute = _DateTime.Minute.ToString


        End Sub
    End Class

    ''' <summary>
    ''' ファイル(PSハウス)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CFileListStamp
        ''' <summary>
        ''' 登録ファイルスタンプ一覧
        ''' </summary>
        ''' <remarks></remarks>
        Private myRegistFileStampList As New CRegistFileStampList

#Region "プロパティ"
        ''' <summary>
        ''' 登録ファイルスタンプ一覧
        ''' </summary>
        ''' <remarks></remarks>
        Public Property RegistFileStampList() As CRegistFileStampList
            Get
                ' The list starts as a new instance from the field initializer.
                Return myRegistFileStampList
            End Get
            Set(ByVal value As CRegistFileStampList)
                myRegistFileStampList = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer and Copy use this constructor.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "コピー関数"
        ''' <summary>
        ''' 自身のディープコピーを実現する関数
        ''' </summary>
        ''' <returns> ディープコピーされた新たなインスタンス </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFileListStamp
            ' The stamp list is cloned through its own Copy, so the copy can be changed on its
            ' own.
            Dim copyData As New CFileListStamp
            With copyData
                '自身のプロパティをコピー先へコピーする

                .RegistFileStampList = RegistFileStampList.Copy     '　登録ファイルスタンプ一覧
            End With
            Return copyData
        End Function
#End Region

#Region "比較処理"

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            'byrefに対応
            Dim TmpInfo As CFileListStamp
            ' objInfo must not be Nothing. Equality rests on the stamp list's Equals.
            TmpInfo = objInfo


            '　登録ファイルスタンプ一覧
            If RegistFileStampList.Equals(TmpInfo.RegistFileStampList) = False Then
                Return False
            End If


            TmpInfo = Nothing
            ' True means the stamp list matched.
            Return True

        End Function
#End Region

    End Class

    ''' <summary>
    ''' ヘッダー／フッター/QR コード
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CHeaderFooterInf
        ''' <summary>
        ''' ヘッダー／フッターｰ一覧
        ''' </summary>
        ''' <remarks></remarks>
        Private myHeaderFooterStampList As New CHeaderFooterStampList

#Region "プロパティ"
        ''' <summary>
        ''' ヘッダー／フッターｰ一覧
        ''' </summary>
        ''' <remarks></remarks>
        Public Property HeaderFooterStampList() As CHeaderFooterStampList
            Get
                ' The list starts as a new instance. Copy and Equals delegate to its own methods.
                Return myHeaderFooterStampList
            End Get
            Set(ByVal value As CHeaderFooterStampList)
                myHeaderFooterStampList = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer and Copy use this constructor.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "コピー関数"
        ''' <summary>
        ''' 自身のディープコピーを実現する関数
        ''' </summary>
        ''' <returns> ディープコピーされた新たなインスタンス </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHeaderFooterInf
            ' The new instance receives a deep copy of the header/footer list.
            Dim copyData As New CHeaderFooterInf
            With copyData
                '自身のプロパティをコピー先へコピーする

                .HeaderFooterStampList = HeaderFooterStampList.Copy     '  ヘッダー／フッターｰ一覧
            End With
            Return copyData
        End Function
#End Region

#Region "比較処理"

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            'byrefに対応
            Dim TmpInfo As CHeaderFooterInf
            ' objInfo must not be Nothing. The single list comparison decides the result.
            TmpInfo = objInfo


            ' ヘッダー／フッターｰ一覧
            If HeaderFooterStampList.Equals(TmpInfo.HeaderFooterStampList) = False Then
                Return False
            End If


            TmpInfo = Nothing
            ' True only when the header/footer lists matched.
            Return True

        End Function
#End Region

    End Class

End Namespace
