' Holds the permanent Internet fax settings for XML serialization under the type name Ifax. These
' are string options, with their expected values as public constants, plus three Parameter
' objects. Copy makes a new instance by copying the Parameter members through their own Copy and
' assigning the strings directly. Equals compares the same eight members in order with instance
' Equals. Two Boolean views hidden from XML share fields with Enable and ContentTypeAddition but
' use different encodings: Enable holds True/False text, ContentTypeAddition holds On/Off.
Imports System
Imports System.Xml.Serialization
Imports System.Text

Namespace AdminSetting.Permanent
    <XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax

#Region "Proparties"

        ''' <summary>使用設定</summary>
        Private myEnable As String = "False"
        ''' <summary>使用設定</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>文字コード</summary>
        Private myCharSet As String = CharSet_us_ascii
        ''' <summary>文字コード</summary>
        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal value As String)
                myCharSet = value
            End Set
        End Property
        ''' <summary>文字コード・US-ASCII</summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        ''' <summary>文字コード・JISコード(ISO-2022-JP)</summary>
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        ''' <summary>文字コード・ラテン語(ISO-8859-1)</summary>
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"

        ''' <summary>最高解像度</summary>
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        ''' <summary>最高解像度</summary>
        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal value As String)
                myMaxResolutionSetting = value
            End Set
        End Property
        ''' <summary>最高解像度・スーパーファイン</summary>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        ''' <summary>最高解像度・ウルトラスーパーファイン</summary>
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>MDN/DSN</summary>
        Private myMdnDsn As New Parameter.CMdnDsn
        ''' <summary>MDN/DSN</summary>
        Public Property MdnDsn() As Parameter.CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal value As Parameter.CMdnDsn)
                myMdnDsn = value
            End Set
        End Property

        ''' <summary>最大ファイルサイズ制限</summary>
        Private myFileSize As String = "0"
        ''' <summary>最大ファイルサイズ制限</summary>
        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal value As String)
                myFileSize = value
            End Set
        End Property

        ''' <summary>レポート</summary>
        Private myReport As New Parameter.CIfaxPermanentReport
        ''' <summary>レポート</summary>
        Public Property Report() As Parameter.CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As Parameter.CIfaxPermanentReport)
                myReport = value
            End Set
        End Property

        ''' <summary>機器の受信能力</summary>
        Private myMachineReceptionAbility As New Parameter.CIfaxModeCapability
        ''' <summary>機器の受信能力</summary>
        Public Property MachineReceptionAbility() As Parameter.CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal value As Parameter.CIfaxModeCapability)
                myMachineReceptionAbility = value
            End Set
        End Property

#End Region

#Region "Property(hidden)"

        ''' <summary>使用設定</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Relies on VB's implicit String-to-Boolean conversion: True or False text
                ' converts regardless of case, while text such as On raises InvalidCastException.
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                ' Converting the Boolean back writes True or False, not the On/Off constants used
                ' by ContentTypeAddition.
                myEnable = value
            End Set
        End Property
        ''' <summary>設定名(ON)</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>設定名(OFF)</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>Content-Type追加</summary>
        Private myContentTypeAddition As String = COMMON_OFF
        ''' <summary>Content-Type追加</summary>
        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(ByVal value As String)
                myContentTypeAddition = value
            End Set
        End Property
        ''' <summary>Content-Type追加</summary>
        <XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Reading this property has a side effect: a Nothing or empty field is rewritten
                ' to Off before the check. Example: after ContentTypeAddition is set to an empty
                ' string, one read of this property makes ContentTypeAddition return Off.
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then myContentTypeAddition = COMMON_OFF
                ' Only the exact, case-sensitive On returns True.
                If myContentTypeAddition.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property


#End Region

#Region "Method"

        ''' <summary>コピー</summary>
        Public Function Copy() As CPermanentIfax
            ' The constructor's default sub-objects are replaced by copies; strings are immutable,
            ' so they are assigned directly.
            Dim objNewClass As New CPermanentIfax
            With objNewClass
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy
                .ContentTypeAddition = Me.ContentTypeAddition
            End With
            Return objNewClass
        End Function

        ''' <summary>比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            ' objInfo must not be Nothing, and every string member must be non-Nothing on this
            ' instance, since instance Equals is called on it. The first mismatch returns False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.CharSet.Equals(.CharSet) Then Return False
                If Not Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) Then Return False
                If Not Me.MdnDsn.Equals(.MdnDsn) Then Return False
                If Not Me.FileSize.Equals(.FileSize) Then Return False
                If Not Me.Report.Equals(.Report) Then Return False
                If Not Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) Then Return False
                If Not Me.ContentTypeAddition.Equals(.ContentTypeAddition) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
