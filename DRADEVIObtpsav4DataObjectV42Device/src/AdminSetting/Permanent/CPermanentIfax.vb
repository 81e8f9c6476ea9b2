Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' permanent ifax
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax

#Region "Constant"
        ''' <summary>
        ''' us_ascii
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CharSet_us_ascii As String = "us_ascii"

        ''' <summary>
        ''' iso_2022_jp
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"

        ''' <summary>
        ''' iso_8859_1
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"

        ''' <summary>
        ''' SuperFine
        ''' </summary>
        ''' <remarks></remarks>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"

        ''' <summary>
        ''' UltraSuperFine
        ''' </summary>
        ''' <remarks></remarks>
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>
        ''' On
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' Off
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Variables"
        ''' <summary>
        ''' enable
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = "False"

        ''' <summary>
        ''' char set
        ''' </summary>
        ''' <remarks></remarks>
        Private myCharSet As String = CharSet_us_ascii

        ''' <summary>
        ''' MaxResolutionSetting
        ''' </summary>
        ''' <remarks></remarks>
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine

        ''' <summary>
        ''' mdn dsn
        ''' </summary>
        ''' <remarks></remarks>
        Private myMdnDsn As New CMdnDsn

        ''' <summary>
        ''' file size
        ''' </summary>
        ''' <remarks></remarks>
        Private myFileSize As String = "0"

        ''' <summary>
        ''' report
        ''' </summary>
        ''' <remarks></remarks>
        Private myReport As New CIfaxPermanentReport

        ''' <summary>
        ''' receive capability
        ''' </summary>
        ''' <remarks></remarks>
        Private myMachineReceptionAbility As New CIfaxModeCapability

        ''' <summary>
        ''' flag of content type addition
        ''' </summary>
        ''' <remarks></remarks>
        Private myContentTypeAddition As String = COMMON_OFF

#End Region

#Region "Properties"
        ''' <summary>
        ''' Gets and sets enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' Kept as text so XmlSerializer writes it exactly as stored. IsEnable gives a
                ' Boolean view of the same field, and both properties share it.
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets char set
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CharSet() As String
            Get
                Return Me.myCharSet
            End Get
            Set(ByVal Value As String)
                Me.myCharSet = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets MaxResolutionSetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxResolutionSetting() As String
            Get
                Return Me.myMaxResolutionSetting
            End Get
            Set(ByVal Value As String)
                Me.myMaxResolutionSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets mdn dsn
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MdnDsn() As CMdnDsn
            Get
                Return Me.myMdnDsn
            End Get
            Set(ByVal Value As CMdnDsn)
                Me.myMdnDsn = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets file size
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FileSize() As String
            Get
                Return Me.myFileSize
            End Get
            Set(ByVal Value As String)
                ' File size is kept as text with a default of "0". Nothing checks that it is
                ' numeric, either here or in Equals.
                Me.myFileSize = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets report
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Report() As CIfaxPermanentReport
            Get
                Return Me.myReport
            End Get
            Set(ByVal Value As CIfaxPermanentReport)
                Me.myReport = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets receive capability
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return Me.myMachineReceptionAbility
            End Get
            Set(ByVal Value As CIfaxModeCapability)
                Me.myMachineReceptionAbility = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets flag of content type addition
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ContentTypeAddition() As String
            Get
                Return Me.myContentTypeAddition
            End Get
            Set(ByVal Value As String)
                Me.myContentTypeAddition = Value
            End Set
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '   do nothing
        End Sub

#End Region

#Region "Methods"
        ''' <summary>
        ''' copy entity
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentIfax
            ' Nested objects are duplicated through their own Copy, and the strings are assigned
            ' directly because they are immutable. MdnDsn, Report and MachineReceptionAbility must
            ' not be Nothing.
            Dim objDest As New CPermanentIfax
            With objDest
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy
                .ContentTypeAddition = Me.ContentTypeAddition
            End With
            Return objDest
        End Function

        ''' <summary>
        ''' compare
        ''' </summary>
        ''' <param name="objInfo">compare object</param>
        ''' <returns>same or not</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            ' objInfo must not be Nothing. String parts are compared ordinally and
            ' case-sensitively, and the method returns False at the first part that differs.
            With objInfo
                '   enable
                If Me.Enable.Equals(.Enable) = False Then Return False

                '   charset
                If Me.CharSet.Equals(.CharSet) = False Then Return False

                '   max resolution
                If Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) = False Then Return False

                '   mdn dsn
                If Me.MdnDsn.Equals(.MdnDsn) = False Then Return False

                '   file size
                If Me.FileSize.Equals(.FileSize) = False Then Return False

                '   report
                If Me.Report.Equals(.Report) = False Then Return False

                '   rcapa
                If Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) = False Then Return False

                '   type addition
                If Me.ContentTypeAddition.Equals(.ContentTypeAddition) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Gets and sets if enable or disable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Visual Basic converts the stored text to Boolean. "True" and "False" are
                ' accepted in any letter case, and numeric text converts with zero as False. Any
                ' other text throws InvalidCastException.
                Return Me.myEnable
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as the text "True" or "False", which the getter reads back
                ' without error.
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets IsContentTypeAddition
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Reading this property has a side effect. Nothing or empty text is replaced by
                ' "Off", so afterwards ContentTypeAddition returns "Off" and Equals compares
                ' "Off".
                If Me.myContentTypeAddition Is Nothing OrElse Me.myContentTypeAddition.Length = 0 Then Me.myContentTypeAddition = CPermanentIfax.COMMON_OFF

                ' Only the exact, case-sensitive text "On" reads as True. Any other value, such as
                ' "on" or "1", reads as False.
                If Me.myContentTypeAddition.Equals(CPermanentIfax.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Only "On" or "Off" is written. XmlIgnore keeps this Boolean out of the XML, so
                ' the string property is what gets stored.
                If Value = True Then
                    Me.myContentTypeAddition = CPermanentIfax.COMMON_ON
                Else
                    Me.myContentTypeAddition = CPermanentIfax.COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
