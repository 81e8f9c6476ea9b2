' Holds an XML-serialized authentication pattern configuration: a selection object, separate
' custom-pattern settings for copy and for scan, and an "On"/"Off" string flag. Copy builds a
' fresh instance by calling Copy on each nested setting and copying the flag string. Equals checks
' the same four members in the same order. IsEveryUserPatternEnable is a Boolean view over the
' same backing field as EveryUserPatternEnable; it is excluded from XML, so only the string form
' is written and read.
Imports System.Xml.Serialization

Namespace UserAuth

    ''' <summary>
    ''' Defines the <see cref="CAuthCustomPatternSetting" />
    ''' </summary>
    Public Class CAuthCustomPatternSetting

        ''' <summary>
        ''' Defines the mySelect
        ''' </summary>
        Private mySelect As New Parameter.CPatternSettingSelect

        ''' <summary>
        ''' Defines the myCopyCustomPattern
        ''' </summary>
        Private myCopyCustomPattern As New Parameter.CCustomPatternSetting

        ''' <summary>
        ''' Defines the myScanCustomPattern
        ''' </summary>
        Private myScanCustomPattern As New Parameter.CCustomPatternSetting

        ''' <summary>
        ''' Defines the myEveryUserPatternEnable
        ''' </summary>
        Private myEveryUserPatternEnable As String = COMMON_OFF

        ''' <summary>
        ''' Defines the COMMON_ON
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' Defines the COMMON_OFF
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' カスタムパターン選択
        ''' </summary>
        ''' <value>カスタムパターン選択</value>
        ''' <returns>カスタムパターン選択</returns>
        <XmlElement(ElementName:="Select")>
        Public Property SelectData As Parameter.CPatternSettingSelect
            Get
                Return mySelect
            End Get
            Set(ByVal value As Parameter.CPatternSettingSelect)
                ' Stores the reference as given, so the caller and this instance share the same
                ' selection object afterwards.
                mySelect = value
            End Set
        End Property

        ''' <summary>
        ''' ログインパスワード設定(コピー)
        ''' </summary>
        ''' <value>ログインパスワード設定(コピー)</value>
        ''' <returns>ログインパスワード設定(コピー)</returns>
        <XmlElement(ElementName:="CopyCustomPattern")>
        Public Property CopyCustomPattern As Parameter.CCustomPatternSetting
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal value As Parameter.CCustomPatternSetting)
                myCopyCustomPattern = value
            End Set
        End Property

        ''' <summary>
        ''' ログインパスワード設定(スキャン)
        ''' </summary>
        ''' <value>ログインパスワード設定(スキャン)</value>
        ''' <returns>ログインパスワード設定(スキャン)</returns>
        <XmlElement(ElementName:="ScanCustomPattern")>
        Public Property ScanCustomPattern As Parameter.CCustomPatternSetting
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal value As Parameter.CCustomPatternSetting)
                myScanCustomPattern = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー登録画面でのパターン設定変更を許可する
        ''' </summary>
        ''' <value>ユーザー登録画面でのパターン設定変更を許可する</value>
        ''' <returns>ユーザー登録画面でのパターン設定変更を許可する</returns>
        Public Property EveryUserPatternEnable As String
            Get
                ' Without an XmlElement attribute, XmlSerializer writes this public property under
                ' its own name, next to Select, CopyCustomPattern and ScanCustomPattern.
                Return myEveryUserPatternEnable
            End Get
            Set(ByVal value As String)
                ' Takes any string unchanged. Only a value equal to COMMON_ON is read as enabled
                ' through IsEveryUserPatternEnable.
                myEveryUserPatternEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Initializes a new instance of the <see cref="CAuthCustomPatternSetting"/> class.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The Copy
        ''' </summary>
        ''' <returns>The <see cref="CAuthCustomPatternSetting"/></returns>
        Public Function Copy() As CAuthCustomPatternSetting
            Dim objCopy As CAuthCustomPatternSetting = New CAuthCustomPatternSetting

            With objCopy
                ' Calls Copy on each nested setting instead of assigning the reference, so the
                ' clone gets whatever copy those types produce rather than this instance's
                ' objects.
                .SelectData = Me.SelectData.Copy
                .CopyCustomPattern = Me.CopyCustomPattern.Copy
                .ScanCustomPattern = Me.ScanCustomPattern.Copy
                ' Strings are immutable, so sharing the reference here still leaves the copy
                ' independent of later changes to the source.
                .EveryUserPatternEnable = Me.EveryUserPatternEnable
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' The Equals
        ''' </summary>
        ''' <param name="objInfo">The objInfo<see cref="CAuthCustomPatternSetting"/></param>
        ''' <returns>The <see cref="Boolean"/></returns>
        Public Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            With objInfo

                ' Checks the members in a fixed order and returns False at the first mismatch. The
                ' nested comparisons rely on each setting type's own Equals.
                If Not Me.SelectData.Equals(.SelectData) Then
                    Return False
                End If

                If Not Me.CopyCustomPattern.Equals(.CopyCustomPattern) Then
                    Return False
                End If

                If Not Me.ScanCustomPattern.Equals(.ScanCustomPattern) Then
                    Return False
                End If

                ' String.Equals(String) is ordinal and case-sensitive, so "On" and "on" count as
                ' different here, even though both are read through the Boolean property.
                If Not Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' ユーザー登録画面でのパターン設定変更を許可する
        ''' </summary>
        ''' <value>ユーザー登録画面でのパターン設定変更を許可する</value>
        ''' <returns>ユーザー登録画面でのパターン設定変更を許可する</returns>
        <XmlIgnore>
        Public Property IsEveryUserPatternEnable As Boolean
            Get
                ' Any value other than COMMON_ON, such as "Off", Nothing or an unexpected text
                ' from XML, reads as False.
                If Me.myEveryUserPatternEnable = CAuthCustomPatternSetting.COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Writes only the two constants, so setting True and then False leaves exactly
                ' "Off", whatever string the field held before.
                If value Then
                    Me.myEveryUserPatternEnable = CAuthCustomPatternSetting.COMMON_ON
                Else
                    Me.myEveryUserPatternEnable = CAuthCustomPatternSetting.COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
