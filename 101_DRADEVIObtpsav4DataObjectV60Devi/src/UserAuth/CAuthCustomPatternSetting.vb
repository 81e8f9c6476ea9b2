' Holds custom operation-permission settings: a pattern selection, separate copy and scan
' permission patterns, and an On/Off string telling whether per-user permissions apply. The
' constructor fills every field, with the per-user flag starting at COMMON_OFF. Copy and Equals
' handle the same four fields, delegating the three objects to their own Copy and Equals.
' IsEveryUserPatternEnable gives a Boolean view of the flag and is excluded from XML.
Option Explicit On
Option Compare Binary
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter

Namespace UserAuth

    ''' <summary>
    ''' カスタム操作権限項目情報データオブジェクト
    ''' </summary>
    Public Class CAuthCustomPatternSetting

#Region "定数宣言"

        ''' <summary>共通定数:ON</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>共通定数:OFF</summary>
        Public Const COMMON_OFF As String = "Off"

#End Region 'privateメンバ定数宣言

#Region "privateメンバー"

        ''' <summary>カスタム操作権限パターン選択</summary>
        Private mySelect As CPatternSettingSelect

        ''' <summary>コピー操作権限</summary>
        Private myCopyCustomPattern As CCustomPatternSetting

        ''' <summary>スキャン操作権限</summary>
        Private myScanCustomPattern As CCustomPatternSetting

        ''' <summary>ユーザー別権限を適用するか否か</summary>
        Private myEveryUserPatternEnable As String

#End Region 'privateメンバ変数宣言

#Region "publicメンバ"

        ''' <summary>カスタム操作権限パターン選択</summary>
        <XmlElement(ElementName:="Select")> _
        Public Property SelectData() As CPatternSettingSelect
            Get
                Return Me.mySelect
            End Get
            Set(ByVal Value As CPatternSettingSelect)
                ' SelectData is the code-side name; the XmlElement attribute makes XmlSerializer
                ' read and write it as a Select element.
                Me.mySelect = Value
            End Set
        End Property

        ''' <summary>コピー操作権限</summary>
        <XmlElement(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern() As CCustomPatternSetting
            Get
                Return Me.myCopyCustomPattern
            End Get
            Set(ByVal Value As CCustomPatternSetting)
                ' Setting this or ScanCustomPattern to Nothing makes Copy and Equals on this
                ' instance throw, since both dereference them directly.
                Me.myCopyCustomPattern = Value
            End Set
        End Property


        ''' <summary>スキャン操作権限</summary>
        <XmlElement(ElementName:="ScanCustomPattern")> _
        Public Property ScanCustomPattern() As CCustomPatternSetting
            Get
                Return Me.myScanCustomPattern
            End Get
            Set(ByVal Value As CCustomPatternSetting)
                Me.myScanCustomPattern = Value
            End Set
        End Property

        ''' <summary>ユーザー別権限を適用するか否か</summary>
        Public Property EveryUserPatternEnable() As String
            Get
                Return Me.myEveryUserPatternEnable
            End Get
            Set(ByVal Value As String)
                ' Any string is stored; only an exact COMMON_ON reads as True through
                ' IsEveryUserPatternEnable.
                Me.myEveryUserPatternEnable = Value
            End Set
        End Property

#End Region 'publicメンバ

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' The three objects are created here so Copy and Equals can call into them on a new
            ' instance without Nothing checks.
            Me.mySelect = New CPatternSettingSelect
            Me.myCopyCustomPattern = New CCustomPatternSetting
            Me.myScanCustomPattern = New CCustomPatternSetting
            ' Per-user permissions start off, so IsEveryUserPatternEnable is False on a new
            ' instance.
            Me.myEveryUserPatternEnable = COMMON_OFF
        End Sub

#End Region 'コンストラクタ

#Region "Copy"

        ''' <summary>
        ''' オブジェクトコピー生成
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CAuthCustomPatternSetting

            Dim instance As CAuthCustomPatternSetting

            instance = New CAuthCustomPatternSetting

            With instance
                ' Each of the three objects is copied through its own Copy method, and the flag
                ' string is assigned directly because strings are immutable.
                .SelectData = Me.SelectData.Copy()
                .CopyCustomPattern = Me.CopyCustomPattern.Copy()
                .ScanCustomPattern = Me.ScanCustomPattern.Copy()
                .EveryUserPatternEnable = Me.EveryUserPatternEnable
            End With

            Return instance

        End Function

#End Region 'Copy

#Region "equals"

        ''' <summary>
        ''' オブジェクト同一評価
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns> True:同一, False:非同一</returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            ' The order is selection, copy pattern, scan pattern, flag, and the first mismatch
            ' returns False. objInfo must not be Nothing, and EveryUserPatternEnable.Equals throws
            ' if this instance's flag is Nothing.
            With objInfo
                If Not SelectData.Equals(.SelectData) Then
                    Return False
                End If

                If Not CopyCustomPattern.Equals(.CopyCustomPattern) Then
                    Return False
                End If

                If Not ScanCustomPattern.Equals(.ScanCustomPattern) Then
                    Return False
                End If

                ' This is an ordinal comparison of the raw text, so "On" and "on" differ here even
                ' though both would read as different Booleans too.
                If Not EveryUserPatternEnable.Equals(.EveryUserPatternEnable) Then
                    Return False
                End If

            End With
            Return True
        End Function

#End Region 'Equals

#Region "ユーザー別権限を適用するか否かアクセスプロパティ"

        ''' <summary>
        ''' ユーザー別権限を適用するか否かアクセスプロパティ
        ''' </summary>
        ''' <remarks>COMMON_ONならtrue、COMMON_OFFならfalseを返す</remarks>
        <XmlIgnore()> _
        Public Property IsEveryUserPatternEnable() As Boolean
            Get

                ' The VB = operator treats Nothing like an empty string, so a Nothing flag returns
                ' False without an exception. Unlike IsMiddleServerUse, nothing is written back.
                ' Option Compare Binary makes the match case-sensitive, so "ON" returns False.
                If Me.myEveryUserPatternEnable = COMMON_ON Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Only COMMON_ON or COMMON_OFF is ever written here, so a flag set through this
                ' property compares cleanly in Equals.
                If Value Then
                    Me.myEveryUserPatternEnable = COMMON_ON
                Else
                    Me.myEveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
