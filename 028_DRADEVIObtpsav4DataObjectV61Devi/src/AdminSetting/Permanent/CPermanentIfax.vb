' Holds the Internet fax section of the permanent settings, serialized as type Ifax, and mixes
' plain strings with three nested objects. Copy assigns the strings directly and duplicates the
' nested objects through their own Copy. Equals compares the same eight members in the same order
' and stops at the first difference. Two flags use different text conventions: Enable holds
' "True"/"False" and is parsed with CBool, while ContentTypeAddition holds "On"/"Off" and is
' matched exactly against the class constants.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>Permanent iFaxデータ</summary>
    ''' <remarks>インスタンスを生成する</remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax

        ''' <summary>iFax機能設定</summary>
        ''' <value>iFax機能設定を設定します。</value>
        ''' <returns>iFax機能設定を返します。</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Holds "True" or "False" rather than On/Off. IsEnable converts it with CBool, so the text
        ''' must be something CBool accepts.
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>文字コード</summary>
        ''' <value>文字コードを設定します。</value>
        ''' <returns>文字コードを返します。</returns>
        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal Value As String)
                myCharSet = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to the us_ascii constant below. The setter takes any string; the constants are
        ''' the named choices and are stored verbatim.
        ''' </summary>
        Private myCharSet As String = CharSet_us_ascii

        ''' <summary>文字コード定数</summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"

        ''' <summary>最大解像度設定</summary>
        ''' <value>最大解像度設定を設定します。</value>
        ''' <returns>最大解像度設定を返します。</returns>
        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal Value As String)
                myMaxResolutionSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to SuperFine. Equals compares the text case-sensitively, so only the exact
        ''' constant text matches another instance.
        ''' </summary>
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine

        ''' <summary>最大解像度設定定数</summary>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>確認通知・エラー通知</summary>
        ''' <value>確認通知・エラー通知を設定します。</value>
        ''' <returns>確認通知・エラー通知を返します。</returns>
        Public Property MdnDsn() As CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal Value As CMdnDsn)
                myMdnDsn = Value
            End Set
        End Property
        Private myMdnDsn As New CMdnDsn

        ''' <summary>ファイルサイズ</summary>
        ''' <value>ファイルサイズを設定します。</value>
        ''' <returns>ファイルサイズを返します。</returns>
        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal Value As String)
                myFileSize = Value
            End Set
        End Property
        ''' <summary>
        ''' The file size is kept as text with a default of "0". Equals compares it as a string, so
        ''' "0" and "00" count as different.
        ''' </summary>
        Private myFileSize As String = "0"

        ''' <summary>PCトランスメッセージ通知</summary>
        ''' <value>PCトランスメッセージ通知を設定します。</value>
        ''' <returns>PCトランスメッセージ通知を返します。</returns>
        Public Property Report() As CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As CIfaxPermanentReport)
                myReport = Value
            End Set
        End Property
        Private myReport As New CIfaxPermanentReport

#Region "追加項目"
        ''' <summary>受信能力</summary>
        ''' <value>受信能力を設定します。</value>
        ''' <returns>受信能力を返します。</returns>
        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal Value As CIfaxModeCapability)
                myMachineReceptionAbility = Value
            End Set
        End Property
        ''' <summary>
        ''' Created at construction, like MdnDsn and Report, so Copy and Equals can call into it
        ''' without a null check.
        ''' </summary>
        Private myMachineReceptionAbility As New CIfaxModeCapability

        ''' <summary>Content-Type追加</summary>
        ''' <value>Content-Type追加を設定します。</value>
        ''' <returns>Content-Type追加を返します。</returns>
        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(ByVal Value As String)
                myContentTypeAddition = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "Off". IsContentTypeAddition reads it as a Boolean, and only this text is
        ''' serialized.
        ''' </summary>
        Private myContentTypeAddition As String = COMMON_OFF

#End Region

#Region "定数"
        ''' <summary>
        ''' Public, so callers can assign the exact text that IsContentTypeAddition recognizes.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region
#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        Sub New()
        End Sub
#End Region

#Region "機能"
        ''' <summary>コピー</summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks>他のインスタンスと同じ値を持つ、新しいインスタンスを生成します</remarks>
        Public Function Copy() As CPermanentIfax
            ' The defaults built by the field initializers are replaced member by member. Nested
            ' objects get their own Copy and strings are shared by reference.
            Dim instance As New CPermanentIfax
            With instance
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy
                .ContentTypeAddition = Me.ContentTypeAddition
            End With
            Return instance
        End Function

        ''' <summary>等値比較</summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>等値判定結果</returns>
        ''' <remarks>全てのプロパティが等値である場合にTrueを返します。</remarks>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            ' objInfo must not be Nothing. The comparison is ordinal, so Enable values "false" and
            ' "False" differ here even though IsEnable reads both as False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.CharSet.Equals(.CharSet) Then
                    Return False
                End If

                If Not Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) Then
                    Return False
                End If

                If Not Me.MdnDsn.Equals(.MdnDsn) Then
                    Return False
                End If

                If Not Me.FileSize.Equals(.FileSize) Then
                    Return False
                End If

                If Not Me.Report.Equals(.Report) Then
                    Return False
                End If

                If Not Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) Then
                    Return False
                End If

                If Not Me.ContentTypeAddition.Equals(.ContentTypeAddition) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

        ''' <summary>iFax機能設定についてのstring型をbool型へ変換用プロパティ</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reads the field directly through CBool, which accepts "True" or "False" in any
                ' case and also numeric text. For example, "1" gives True and "0" gives False. Any
                ' other text raises InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", which keeps the field in a form the
                ' getter can parse.
                Me.myEnable = CStr(Value)
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Nothing or empty is repaired to "Off" by writing the field, so this getter can
                ' change state. After that, only the exact "On" reads as True.
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then myContentTypeAddition = COMMON_OFF
                If myContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes exactly one of the two public constants.
                If Value Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
