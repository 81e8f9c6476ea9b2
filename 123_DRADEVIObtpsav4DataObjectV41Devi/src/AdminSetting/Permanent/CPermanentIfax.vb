' Holds the permanent Internet fax settings and serializes them under the element name "Ifax".
' Most scalar settings are kept as text, and public constants name the expected values. Report,
' MdnDsn and MachineReceptionAbility are child objects. Copy and Equals follow the same property
' order. IsEnable and IsContentTypeAddition are XmlIgnore Boolean views over the text values.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent
    ''' <summary>
    ''' インターネットファクス
    ''' </summary>
    <XmlType("Ifax")> _
    Public Class CPermanentIfax
        ''' <summary>
        ''' 使用設定 
        ''' </summary>
        Public Property Enable() As String = "False"
        ''' <summary>
        ''' 拡張文字 
        ''' </summary>
        Public Const CharSet_us_ascii = "us_ascii"
        ''' <summary>
        ''' These constants name the character sets offered, but CharSet accepts any string and
        ''' nothing in this class checks it against them.
        ''' </summary>
        Public Const CharSet_iso_2022_jp = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 = "iso_8859_1"
        Public Property CharSet() As String = CharSet_us_ascii
        ''' <summary> 
        ''' 解像度設定 
        ''' </summary>
        Public Const MaxResolutionSetting_SuperFine = "SuperFine"
        ''' <summary>
        ''' As with CharSet, MaxResolutionSetting is not validated against these two constants.
        ''' </summary>
        Public Const MaxResolutionSetting_UltraSuperFine = "UltraSuperFine"
        Public Property MaxResolutionSetting() As String = MaxResolutionSetting_SuperFine
        ''' <summary> 
        '''  通知設定 
        ''' </summary>
        Public Property MdnDsn() As CMdnDsn = New CMdnDsn
        ''' <summary> 
        '''  ファイルサイズ制限 
        ''' </summary>
        Public Property FileSize() As String = "0"

        Public Property Report() As CIfaxPermanentReport = New CIfaxPermanentReport
        ''' <summary> 
        '''  本機の受信可能機能（モード）
        ''' </summary>
        Public Property MachineReceptionAbility() As CIfaxModeCapability = New CIfaxModeCapability
        ''' <summary> 
        '''  非対応メール追加設定
        ''' </summary>
        Public Const COMMON_ON = "On"
        ''' <summary>
        ''' ContentTypeAddition is stored as the text "On" or "Off" rather than as a Boolean;
        ''' IsContentTypeAddition converts between the two forms.
        ''' </summary>
        Public Const COMMON_OFF = "Off"
        Public Property ContentTypeAddition() As String = COMMON_OFF

        ''' <summary>
        ''' Child objects are copied through their own Copy methods. Strings are assigned directly,
        ''' which is enough because .NET strings are immutable.
        ''' </summary>
        Public Function Copy() As CPermanentIfax
            Dim objThis As New CPermanentIfax
            With objThis
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy
                .ContentTypeAddition = Me.ContentTypeAddition
            End With
            Return objThis
        End Function
        ''' <summary>
        ''' Each string comparison calls Equals on this object's value. A Nothing there throws,
        ''' while a Nothing only in objInfo gives False. objInfo itself must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not CharSet.Equals(.CharSet) Then Return False
                If Not MaxResolutionSetting.Equals(.MaxResolutionSetting) Then Return False
                If Not MdnDsn.Equals(.MdnDsn) Then Return False
                If Not FileSize.Equals(.FileSize) Then Return False
                If Not Report.Equals(.Report) Then Return False
                If Not MachineReceptionAbility.Equals(.MachineReceptionAbility) Then Return False
                If Not ContentTypeAddition.Equals(.ContentTypeAddition) Then Return False
            End With
            Return True
        End Function
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text, so the default "False" gives False. Text that
                ' CBool cannot convert, such as "On", throws an InvalidCastException.
                Return CBool(Me.Enable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr turns True into "True" and False into "False", which CBool reads back to
                ' the same Boolean.
                Me.Enable = CStr(value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Reading this property also changes stored state: a Nothing or empty value is
                ' replaced with "Off". As a result, a later Equals or serialization sees "Off"
                ' rather than the earlier empty value.
                If Me.ContentTypeAddition Is Nothing OrElse Me.ContentTypeAddition.Length = 0 Then
                    Me.ContentTypeAddition = COMMON_OFF
                End If

                If Me.ContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.ContentTypeAddition = COMMON_ON
                Else
                    Me.ContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
