' Holds the permanent Internet fax settings, serialized under the XML type name Ifax. Text
' settings start with fixed defaults: Enable holds the word False, CharSet and
' MaxResolutionSetting take the first of their public constants, FileSize is the text 0 and
' ContentTypeAddition is Off. The remaining settings are sub-objects created with New. Copy clones
' the sub-objects through their own Copy and assigns strings directly. Equals compares the same
' members in order and stops at the first mismatch, and two Boolean properties hidden from the XML
' convert the flag strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    <Xml.Serialization.XmlType("Ifax")> Public Class CPermanentIfax
#Region "member"
        '[メンバ変数]
        ''' <summary>有効設定</summary>
        Private myEnable As String = "False"
        ''' <summary>character set</summary>
        Private myCharSet As String = CharSet_us_ascii
        ''' <summary>最大解像度設定</summary>
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        ''' <summary>MDN/DSN問い合わせ機能</summary>
        Private myMdnDsn As New CMdnDsn
        ''' <summary>ファイル容量 E_SET#_IFAX_FILE_SIZE_M</summary>
        Private myFileSize As String = "0"
        ''' <summary>レポート E_SET#_IFAX_REPORT_M</summary>
        Private myReport As New CIfaxPermanentReport
        ''' <summary>本機の受信可能機能</summary>
        Private myMachineReceptionAbility As New CIfaxModeCapability
        ''' <summary>受信可能なコンテントタイプの追加</summary>
        Private myContentTypeAddition As String = COMMON_OFF

        ''' <summary>
        ''' These constants are public so callers can assign recognized values to CharSet. The
        ''' property itself accepts any string without checking it against them.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        ''' <summary>
        ''' These are the text values for MaxResolutionSetting. SuperFine is the default through the
        ''' field initializer.
        ''' </summary>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>
        ''' ContentTypeAddition uses these values. Enable follows a different convention and stores
        ''' the words True and False produced by CStr.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "プロパティ"
        ''' <summary>有効設定</summary>
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>character set</summary>
        Public Property CharSet() As String
            Get
                Return (myCharSet)
            End Get
            Set(ByVal Value As String)
                myCharSet = Value
            End Set
        End Property
        ''' <summary>最大解像度設定</summary>
        Public Property MaxResolutionSetting() As String
            Get
                Return (myMaxResolutionSetting)
            End Get
            Set(ByVal Value As String)
                myMaxResolutionSetting = Value
            End Set
        End Property
        ''' <summary>MDN/DSN問い合わせ機能</summary>
        Public Property MdnDsn() As CMdnDsn
            Get
                Return (myMdnDsn)
            End Get
            Set(ByVal Value As CMdnDsn)
                myMdnDsn = Value
            End Set
        End Property
        ''' <summary>ファイル容量</summary>
        Public Property FileSize() As String
            Get
                Return (myFileSize)
            End Get
            Set(ByVal Value As String)
                myFileSize = Value
            End Set
        End Property
        ''' <summary>レポート</summary>
        Public Property Report() As CIfaxPermanentReport
            Get
                Return (myReport)
            End Get
            Set(ByVal Value As CIfaxPermanentReport)
                myReport = Value
            End Set
        End Property
        ''' <summary>本機の受信可能機能</summary>
        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return (myMachineReceptionAbility)
            End Get
            Set(ByVal Value As CIfaxModeCapability)
                myMachineReceptionAbility = Value
            End Set
        End Property
        ''' <summary>受信可能なコンテントタイプの追加</summary>
        Public Property ContentTypeAddition() As String
            Get
                Return (myContentTypeAddition)
            End Get
            Set(ByVal Value As String)
                myContentTypeAddition = Value
            End Set
        End Property
#End Region

#Region "method"
        ''' <summary>
        ''' MdnDsn, Report and MachineReceptionAbility are cloned through their own Copy. Strings
        ''' are shared, which suffices because they are immutable. Every default set by the new
        ''' instance's initializers is overwritten, and a member that is Nothing on this side raises
        ''' a NullReferenceException.
        ''' </summary>
        Public Function Copy() As CPermanentIfax

            Dim NewPermanentIfax As New CPermanentIfax

            With NewPermanentIfax
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy
                .ContentTypeAddition = Me.ContentTypeAddition

            End With
            Return (NewPermanentIfax)
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so it applies only to an argument typed
        ''' CPermanentIfax. String members are compared ordinally and case-sensitively, objInfo and
        ''' each member on this side must be non-Nothing, and the first difference returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.CharSet.Equals(.CharSet) Then
                    Return (False)
                End If
                If Not Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) Then
                    Return (False)
                End If
                If Not Me.MdnDsn.Equals(.MdnDsn) Then
                    Return (False)
                End If
                If Not Me.FileSize.Equals(.FileSize) Then
                    Return (False)
                End If
                If Not Me.Report.Equals(.Report) Then
                    Return (False)
                End If
                If Not Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) Then
                    Return (False)
                End If
                If Not Me.ContentTypeAddition.Equals(.ContentTypeAddition) Then
                    Return (False)
                End If

            End With
            Return (True)
        End Function

#End Region


#Region " プロパティ "

        ''' <summary>有効設定</summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Converting String to Boolean with CType accepts True or False in any letter
                ' case, as well as numeric text, where zero is False and any other number is True.
                ' Other text, such as On, raises InvalidCastException. The setter stores
                ' CStr(value), which is True or False.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property
        ''' <summary>受信可能なコンテントタイプの追加</summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsContentTypeAddition() As Boolean
            Get
                ' Like IsFaxSendCircuitSetting in CPermanentFax, reading this property rewrites a
                ' Nothing or empty field to Off. After such a read, ContentTypeAddition returns
                ' Off.
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then
                    myContentTypeAddition = COMMON_OFF
                End If
                If myContentTypeAddition.Equals(COMMON_ON) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                ' True stores On and False stores Off, so the string property ends up holding one
                ' of the two values the getter tests.
                If value Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property

#End Region


    End Class
End Namespace
