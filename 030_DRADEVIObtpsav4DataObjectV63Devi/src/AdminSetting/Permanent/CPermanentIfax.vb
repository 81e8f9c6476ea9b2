' Holds the permanent Internet fax settings for XML serialisation under the type name "Ifax",
' mixing plain text values with nested objects from the Parameter namespace. Text fields take
' their declared defaults on construction, and the three nested objects are created fresh. Copy
' and Equals walk the same eight properties, so both must be extended together when a member is
' added. IsEnable and IsContentTypeAddition are Boolean views over the Enable and
' ContentTypeAddition text and are left out of the XML.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Ifaxの設定クラス
    ''' </summary>
    ''' <history>create</history>
    <System.Xml.Serialization.XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax

        ''' <summary>
        ''' Ifax機能有効の設定
        ''' </summary>
        ''' <history>create</history>
        Private myEnable As String = "False"

        ''' <summary>
        ''' Ifax機能有効の設定、プログラムで "True"、"False" として表されます
        ''' </summary>
        ''' <history>create</history>
        Public Property Enable() As String
            Get
                ' Returns the raw text; any string may be stored, and only IsEnable interprets it.
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' CharSet属性値
        ''' </summary>
        ''' <history>create</history>
        Private myCharSet As String = CharSet_us_ascii

        ''' <summary>
        ''' us_ascii をあらわします
        ''' </summary>
        ''' <history>create</history>
        Public Const CharSet_us_ascii As String = "us_ascii"

        ''' <summary>
        ''' iso_2022_jp をあらわします
        ''' </summary>
        ''' <history>create</history>
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"

        ''' <summary>
        ''' iso_8859_1 で表されます
        ''' </summary>
        ''' <history>create</history>
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"

        ''' <summary>
        ''' CharSet属性値、 "us_ascii", "iso_2022_jp", "iso_8859_1" というような値  <br/> 
        ''' CharSet_us_ascii, CharSet_iso_2022_jp, CharSet_iso_8859_1　と同じにすれば
        ''' マッチできます
        ''' </summary>
        ''' <history>create</history>
        Public Property CharSet() As String
            Get
                ' There is no check against the CharSet_ constants, so other values are stored and
                ' serialised unchanged. Equals compares case-sensitively, so "US_ASCII" differs
                ' from CharSet_us_ascii.
                Return myCharSet
            End Get
            Set(ByVal value As String)
                myCharSet = value
            End Set
        End Property

        ''' <summary>
        ''' Super Fine 値
        ''' </summary>
        ''' <history>create</history>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"

        ''' <summary>
        ''' UltraSuperFine 値
        ''' </summary>
        ''' <history>create</history>
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>
        ''' Machine Reception Resolution 値
        ''' </summary>
        ''' <history>create</history>
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine

        ''' <summary>
        ''' Machine Reception Resolution 值、"SuperFine", "UltraSuperFine" のような値 <br/> 
        ''' MaxResolutionSetting_SuperFine, MaxResolutionSetting_UltraSuperFine　と同じにすれば
        ''' マッチできます
        ''' </summary>
        ''' <history>create</history>
        Public Property MaxResolutionSetting() As String
            Get
                ' As with CharSet, the setter accepts any text, and matching it against the
                ' MaxResolutionSetting_ constants is left to callers.
                Return myMaxResolutionSetting
            End Get
            Set(ByVal value As String)
                myMaxResolutionSetting = value
            End Set
        End Property

        ''' <summary>
        ''' MDN とDSN　の設定
        ''' </summary>
        ''' <history>create</history>
        Private myMdnDsn As New Parameter.CMdnDsn
        Public Property MdnDsn() As Parameter.CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal value As Parameter.CMdnDsn)
                myMdnDsn = value
            End Set
        End Property

        ''' <summary>
        ''' Ifax Send の最大ファイルサイズ
        ''' </summary>
        ''' <history>create</history>
        Private myFileSize As String = "0"

        ''' <summary>
        ''' Ifax Send の最大ファイルサイズ
        ''' </summary>
        ''' <history>create</history>
        Public Property FileSize() As String
            Get
                ' The size is kept as text with a default of "0". Nothing here parses it, so
                ' Equals treats "0" and "00" as different values.
                Return myFileSize
            End Get
            Set(ByVal value As String)
                myFileSize = value
            End Set
        End Property

        ''' <summary>
        ''' i-fax　のレポートの設定
        ''' </summary>
        ''' <history>create</history>
        Private myReport As New Parameter.CIfaxPermanentReport
        Public Property Report() As Parameter.CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As Parameter.CIfaxPermanentReport)
                myReport = value
            End Set
        End Property

        ''' <summary>
        ''' Machine Reception Ability の設定
        ''' </summary>
        ''' <history>create</history>
        Private myMachineReceptionAbility As New Parameter.CIfaxModeCapability
        Public Property MachineReceptionAbility() As Parameter.CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal value As Parameter.CIfaxModeCapability)
                myMachineReceptionAbility = value
            End Set
        End Property

        ''' <summary>
        ''' Content-Type header field (postsrcipt)
        ''' </summary>
        ''' <history>create</history>
        Private myContentTypeAddition As String = COMMON_OFF
        ''' <summary>
        ''' Declared after the field that uses it, which VB allows for constants. It is public so
        ''' callers can compare ContentTypeAddition against the same text.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(ByVal value As String)
                myContentTypeAddition = value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>作成したオブジェクト</returns>
        ''' <history>create</history>
        Public Function Copy() As CPermanentIfax
            ' Assigns the five text values directly and replaces the three nested objects with the
            ' results of their own Copy. The new object therefore carries the source's values
            ' rather than the defaults its constructor built.
            Dim myNewObj As New CPermanentIfax
            With myNewObj
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy
                .ContentTypeAddition = Me.ContentTypeAddition
            End With
            Return myNewObj

        End Function
        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:同じ内容、False：違う内容</returns>
        ''' <history>create</history>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            ' objInfo must not be Nothing, and neither may any text or nested property of this
            ' object, or the call throws NullReferenceException. Comparisons are ordinal, stop at
            ' the first mismatch, and defer nested members to their own Equals. For example,
            ' Enable "true" against "True" returns False although IsEnable gives True for both.
            Dim myObj As CPermanentIfax = objInfo
            If Me.Enable.Equals(myObj.Enable) = False Then Return False
            If Me.CharSet.Equals(myObj.CharSet) = False Then Return False
            If Me.MaxResolutionSetting.Equals(myObj.MaxResolutionSetting) = False Then Return False
            If Me.MdnDsn.Equals(myObj.MdnDsn) = False Then Return False
            If Me.FileSize.Equals(myObj.FileSize) = False Then Return False
            If Me.Report.Equals(myObj.Report) = False Then Return False
            If Me.MachineReceptionAbility.Equals(myObj.MachineReceptionAbility) = False Then Return False
            If Me.ContentTypeAddition.Equals(myObj.ContentTypeAddition) = False Then Return False
            myObj = Nothing
            Return True
        End Function

        ''' <summary>
        ''' Reads Enable through CBool, so "True" and "False" convert in any letter case, while text
        ''' CBool cannot convert, such as "yes", raises InvalidCastException. The setter stores CStr
        ''' of the value, which is "True" or "False", matching the default "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Reading this property rewrites a Nothing or empty ContentTypeAddition to "Off" before
        ''' testing it, so the getter has a side effect visible to Equals and serialisation. Only
        ''' the exact text "On" returns True, and the setter always stores one of the two public
        ''' constants.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then
                    myContentTypeAddition = COMMON_OFF
                End If
                If myContentTypeAddition.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(value As Boolean)
                If value = True Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
