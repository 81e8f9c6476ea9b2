' Groups the pattern settings for the authentication function: a selected pattern, separate
' pattern registrations for copy and for scan, and an "On"/"Off" flag for applying one pattern to
' every user. The flag is kept as a string, so XmlSerializer writes it verbatim.
' IsEveryUserPatternEnable, which is marked XmlIgnore, gives a Boolean view over that same field.
' Copy and Equals pass the nested objects to their own Copy and Equals and treat the flag as plain
' text, so the Boolean property plays no separate part in either.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter

Namespace UserAuth

    ''' <summary>
    ''' 認証機能WebJob事前設定情報（パターン設定）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthCustomPatternSetting

        ''' <summary>スイッチON設定時</summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>スイッチOFF設定時</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>パターン設定で選択されているパターン</summary>
        Private mySelect As New CPatternSettingSelect
        ''' <summary>コピー機能で設定されているパターン登録情報</summary>
        Private myCopyCustomPattern As New CCustomPatternSetting
        ''' <summary>スキャン機能で設定されているパターン登録情報</summary>
        Private myScanCustomPattern As New CCustomPatternSetting
        ''' <summary>すべてのユーザに対し一つのパターンを適用するかどうか</summary>
        Private myEveryUserPatternEnable As String = COMMON_OFF

        ''' <summary>
        ''' パターン設定で選択されているパターン
        ''' </summary>
        ''' <value></value>
        ''' <returns>CPatternSettingSelect</returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElementAttribute(ElementName:="Select")> _
        Public Property SelectData() As CPatternSettingSelect
            Get
                Return mySelect
            End Get
            Set(ByVal Value As CPatternSettingSelect)
                ' Stores the given reference as it is. Assigning Nothing here, or to either
                ' pattern property, makes Copy and Equals throw, because both call methods on
                ' these objects.
                mySelect = Value
            End Set
        End Property

        ''' <summary>
        ''' コピー機能で設定されているパターン登録情報
        ''' </summary>
        ''' <value></value>
        ''' <returns>CCustomPatternSetting</returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElementAttribute(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern() As CCustomPatternSetting
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal Value As CCustomPatternSetting)
                myCopyCustomPattern = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャン機能で設定されているパターン登録情報
        ''' </summary>
        ''' <value></value>
        ''' <returns>CCustomPatternSetting</returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElementAttribute(ElementName:="ScanCustomPattern")> _
        Public Property ScanCustomPattern() As CCustomPatternSetting
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal Value As CCustomPatternSetting)
                myScanCustomPattern = Value
            End Set
        End Property

        ''' <summary>
        ''' すべてのユーザに対し一つのパターンを適用するかどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns> String</returns>
        ''' <remarks></remarks>
        Public Property EveryUserPatternEnable() As String
            Get
                Return myEveryUserPatternEnable
            End Get
            Set(ByVal Value As String)
                ' Any string is stored unchanged; only the exact text "On" reads back as True
                ' through IsEveryUserPatternEnable.
                myEveryUserPatternEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' すべてのユーザに対し一つのパターンを適用するかどうか（bool)
        ''' </summary>
        ''' <value></value>
        ''' <returns>bool </returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEveryUserPatternEnable() As Boolean
            Get
                ' The test is an exact, case-sensitive string match: "On" gives True, while "on",
                ' "ON", "" or Nothing give False.
                If myEveryUserPatternEnable = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing always resets the field to one of the two constants, so a stored "on"
                ' becomes "On" after setting True and "Off" after setting False.
                If Value = True Then
                    myEveryUserPatternEnable = COMMON_ON
                Else
                    myEveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-11-18" name="">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns>コピー</returns>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-11-18" name="">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Function Copy() As CAuthCustomPatternSetting
            ' A new instance already holds its own nested objects; the lines below replace them
            ' with copies of this instance's objects.
            Dim wkCopy As New CAuthCustomPatternSetting
            With wkCopy
                ' Each nested object supplies its own Copy, and the new instance holds whatever
                ' those methods return, not this instance's references.
                .SelectData = Me.SelectData.Copy
                .CopyCustomPattern = Me.CopyCustomPattern.Copy
                .ScanCustomPattern = Me.ScanCustomPattern.Copy
                .EveryUserPatternEnable = Me.EveryUserPatternEnable
            End With

            Return wkCopy
        End Function

        ''' <summary>
        ''' 自身と指定したCAuthCustomPatternSettingを比較します
        ''' </summary>
        ''' <param name="objInfo">比較するCAuthCustomPatternSetting</param>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-11-18" name="">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        ''' <returns>True:一致 False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            ' The CType converts to the parameter's own type and changes nothing. objInfo must not
            ' be Nothing, since its properties are read directly.
            Dim wkCAuthCustomPatternSetting As CAuthCustomPatternSetting = CType(objInfo, CAuthCustomPatternSetting)

            'パターン設定で選択されているパターン
            If Me.SelectData.Equals(wkCAuthCustomPatternSetting.SelectData) = False Then
                Return False
            End If

            'コピー機能で設定されているパターン登録情報
            If Me.CopyCustomPattern.Equals(wkCAuthCustomPatternSetting.CopyCustomPattern) = False Then
                Return False
            End If

            'スキャン機能で設定されているパターン登録情報
            If Me.ScanCustomPattern.Equals(wkCAuthCustomPatternSetting.ScanCustomPattern) = False Then
                Return False
            End If

            'すべてのユーザに対し一つのパターンを適用するかどうか
            If Me.EveryUserPatternEnable.Equals(wkCAuthCustomPatternSetting.EveryUserPatternEnable) = False Then
                Return False
            End If


            ' Clears only the local alias; the caller's object is untouched.
            wkCAuthCustomPatternSetting = Nothing
            Return True
        End Function
    End Class
End Namespace
