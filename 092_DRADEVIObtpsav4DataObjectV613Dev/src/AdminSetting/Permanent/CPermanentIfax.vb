' Holds the permanent iFAX settings as an XML-serializable object. It keeps plain text fields for
' enable state, character set, resolution ceiling, file size and content-type addition, plus three
' nested parameter groups created by field initializers. Two Boolean views, excluded from XML,
' translate to and from the stored text, each in its own format: "True"/"False" for Enable and
' "On"/"Off" for ContentTypeAddition. Copy and Equals cover the same eight stored members in the
' same order, so a new member has to be added to both.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' iFAX_情報
    ''' </summary>
    <XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax
        ''' <summary>
        ''' us_ascii
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"

        ''' <summary>
        ''' iso_2022_jp
        ''' </summary>
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"

        ''' <summary>
        ''' iso_8859_1
        ''' </summary>
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"

        ''' <summary>
        ''' SuperFine
        ''' </summary>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"

        ''' <summary>
        ''' UltraSuperFine
        ''' </summary>
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>
        ''' 使用する
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' 使用しない
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Stored as Boolean text rather than On/Off. It defaults to "False", and IsEnable writes
        ''' CStr of a Boolean, which is "True" or "False".
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(value As String)
                myEnable = value
            End Set
        End Property
        <XmlIgnore> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the text. It accepts "True" or "False" in any letter case, and also
                ' numeric text, where 0 gives False and any other number gives True. Text that is
                ' neither raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(value As Boolean)
                ' After this setter runs, Enable holds exactly "True" or "False", whatever form it
                ' held before.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Defaults to the us_ascii constant. The setter accepts any text, so the CharSet_
        ''' constants are the expected values but are not enforced.
        ''' </summary>
        Private myCharSet As String = CharSet_us_ascii
        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(value As String)
                myCharSet = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to SuperFine. As with CharSet, the setter does not restrict the value to the
        ''' two MaxResolutionSetting_ constants.
        ''' </summary>
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(value As String)
                myMaxResolutionSetting = value
            End Set
        End Property

        Private myMdnDsn As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CMdnDsn
        Public Property MdnDsn() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CMdnDsn)
                myMdnDsn = value
            End Set
        End Property

        ''' <summary>
        ''' The size is kept as text with a default of "0". Because Equals compares it as text, "0"
        ''' and "00" count as different.
        ''' </summary>
        Private myFileSize As String = "0"
        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(value As String)
                myFileSize = value
            End Set
        End Property

        Private myReport As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CIfaxPermanentReport
        Public Property Report() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CIfaxPermanentReport)
                myReport = value
            End Set
        End Property

        Private myMachineReceptionAbility As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CIfaxModeCapability
        Public Property MachineReceptionAbility() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CIfaxModeCapability)
                myMachineReceptionAbility = value
            End Set
        End Property

        ''' <summary>
        ''' Raw On/Off text, which is what the XML carries, with Off as the default.
        ''' </summary>
        Private myContentTypeAddition As String = COMMON_OFF
        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(value As String)
                myContentTypeAddition = value
            End Set
        End Property
        <XmlIgnore>
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Same normalising read as the fax circuit flag: a Nothing or empty field is
                ' rewritten to Off before the comparison, and only exact "On" gives True.
                If (Me.myContentTypeAddition Is Nothing) OrElse (Me.myContentTypeAddition.Length = 0) Then
                    myContentTypeAddition = COMMON_OFF
                End If
                If Me.myContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myContentTypeAddition = COMMON_ON
                Else
                    Me.myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Deep-copies the three nested groups through their own Copy methods and shares the
        ''' immutable strings. This instance's groups must not be Nothing.
        ''' </summary>
        Public Function Copy() As CPermanentIfax
            Dim objCopy As New CPermanentIfax
            objCopy.Enable = Me.Enable
            objCopy.CharSet = Me.CharSet
            objCopy.MaxResolutionSetting = Me.MaxResolutionSetting
            objCopy.MdnDsn = Me.MdnDsn.Copy
            objCopy.FileSize = Me.FileSize
            objCopy.Report = Me.Report.Copy
            objCopy.MachineReceptionAbility = Me.MachineReceptionAbility.Copy
            objCopy.ContentTypeAddition = Me.ContentTypeAddition
            Return objCopy
        End Function

        ''' <summary>
        ''' Member-by-member text and group comparison that stops at the first difference. The
        ''' objInfo argument must not be Nothing. Enable is compared as text, so "true" and "True"
        ''' are unequal here even though both make IsEnable True.
        ''' </summary>
        Public Function Equals(objInfo As CPermanentIfax) As Boolean
            Dim objTarget As CPermanentIfax = objInfo
            If Not Me.Enable.Equals(objTarget.Enable) Then
                Return False
            End If
            If Not Me.CharSet.Equals(objTarget.CharSet) Then
                Return False
            End If
            If Not Me.MaxResolutionSetting.Equals(objTarget.MaxResolutionSetting) Then
                Return False
            End If
            If Not Me.MdnDsn.Equals(objTarget.MdnDsn) Then
                Return False
            End If
            If Not Me.FileSize.Equals(objTarget.FileSize) Then
                Return False
            End If
            If Not Me.Report.Equals(objTarget.Report) Then
                Return False
            End If
            If Not Me.MachineReceptionAbility.Equals(objTarget.MachineReceptionAbility) Then
                Return False
            End If
            If Not Me.ContentTypeAddition.Equals(objTarget.ContentTypeAddition) Then
                Return False
            End If
            ' Drops only the local reference; the argument object is left as it was.
            objTarget = Nothing
            Return True
        End Function

    End Class

End Namespace
