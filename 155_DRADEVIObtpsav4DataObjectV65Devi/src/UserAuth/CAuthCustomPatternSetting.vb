' Holds an authentication custom-pattern configuration for XML serialization: a selection object,
' separate copy and scan custom-pattern settings, and a per-user login pattern flag. The flag is
' kept as the string "On" or "Off". EveryUserPatternEnable carries that raw string to and from
' XML, while IsEveryUserPatternEnable is excluded from XML and maps it to a Boolean. Copy builds a
' new instance by calling Copy on each nested object. Equals compares the same four parts in the
' same order.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter

Namespace UserAuth

    Public Class CAuthCustomPatternSetting
        '***************************************************************************
        '* Private Field                                                           *
        '***************************************************************************
        Private mySelect As CPatternSettingSelect = New CPatternSettingSelect
        Private myCopyCustomPattern As CCustomPatternSetting = New CCustomPatternSetting
        Private myScanCustomPattern As CCustomPatternSetting = New CCustomPatternSetting
        ''' <summary>
        ''' A new instance therefore reads False through IsEveryUserPatternEnable until "On" is
        ''' assigned or deserialized.
        ''' </summary>
        Private myEveryUserPatternEnable As String = COMMON_OFF

        '***************************************************************************
        '* Public Constant                                                         *
        '***************************************************************************
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        '***************************************************************************
        '* Public READ/WRITE Property                                              *
        '***************************************************************************
        ''' <summary>Select選択</summary>
        <XmlElement(ElementName:="Select")>
        Public Property SelectData() As CPatternSettingSelect
            Get
                Return mySelect
            End Get
            Set(ByVal value As CPatternSettingSelect)
                mySelect = value
            End Set
        End Property

        ''' <summary>コピーカスタムパターン</summary>
        <XmlElement(ElementName:="CopyCustomPattern")>
        Public Property CopyCustomPattern() As CCustomPatternSetting
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal value As CCustomPatternSetting)
                myCopyCustomPattern = value
            End Set
        End Property

        ''' <summary>スキャンカスタムパターン</summary>
        <XmlElement(ElementName:="ScanCustomPattern")>
        Public Property ScanCustomPattern() As CCustomPatternSetting
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal value As CCustomPatternSetting)
                myScanCustomPattern = value
            End Set
        End Property

        ''' <summary>ユーザー毎ログインユーザパターン利用設定(IC3)</summary>
        <XmlIgnore>
        Public Property IsEveryUserPatternEnable() As Boolean
            Get
                ' Any stored value other than COMMON_ON reads as False, including Nothing or an
                ' unexpected word such as "Yes".
                If myEveryUserPatternEnable = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' This setter only ever stores one of the two constants.
                If value = True Then
                    myEveryUserPatternEnable = COMMON_ON
                Else
                    myEveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>ユーザー毎ログインユーザパターン利用設定(IC3)</summary>
        Public Property EveryUserPatternEnable() As String
            Get
                Return myEveryUserPatternEnable
            End Get
            Set(ByVal value As String)
                ' The string setter stores whatever it is given, for example a value read from
                ' XML. A value like "Yes" is kept and copied as is, and Equals compares it
                ' verbatim, but IsEveryUserPatternEnable reports it as False.
                myEveryUserPatternEnable = value
            End Set
        End Property

        '***************************************************************************
        '* Public Method                                                           *
        '***************************************************************************
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' インスタンスコピー
        ''' </summary>
        ''' <returns>CAuthCustomPatternSettingクラスのインスタンス</returns>
        Public Function Copy() As CAuthCustomPatternSetting
            ' The new instance's own default objects are replaced below by copies of this
            ' instance's parts.
            Dim cInfo As New CAuthCustomPatternSetting

            With cInfo
                '選択の設定
                .SelectData = mySelect.Copy()
                'コピーカスタムパターンの設定
                .CopyCustomPattern = myCopyCustomPattern.Copy()
                'スキャンカスタムパターンの設定
                .ScanCustomPattern = myScanCustomPattern.Copy()
                'ユーザー毎ログインユーザパターン利用設定の設定
                .EveryUserPatternEnable = myEveryUserPatternEnable
            End With

            ' Assigning to the function name sets the return value, which is returned when the
            ' function ends.
            Copy = cInfo
        End Function

        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True：等価</returns>
        Public Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            ' objInfo must not be Nothing, because the With block reads its properties directly.
            With objInfo
                ' The comparison is delegated to each nested type's own Equals, and the method
                ' returns False at the first part that differs.
                If (mySelect.Equals(.SelectData)) = False Then
                    Return False
                End If

                If (myCopyCustomPattern.Equals(.CopyCustomPattern)) = False Then
                    Return False
                End If

                If (myScanCustomPattern.Equals(.ScanCustomPattern)) = False Then
                    Return False
                End If

                ' String.Equals compares ordinally and is case-sensitive, so "on" does not match
                ' "On". The local string must not be Nothing here.
                If (myEveryUserPatternEnable.Equals(.EveryUserPatternEnable)) = False Then
                    Return False
                End If
            End With

            ' True is reached only when all four parts matched.
            Equals = True

        End Function

    End Class

End Namespace
