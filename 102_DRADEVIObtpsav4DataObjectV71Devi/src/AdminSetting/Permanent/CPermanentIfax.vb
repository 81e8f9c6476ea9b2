' Holds the permanent Internet fax settings for XmlSerializer under the type name Ifax, as text
' values plus three child setting objects. Defaults are fixed at construction: Enable is the text
' False, the character set and maximum resolution come from the public constants, FileSize is the
' text 0 and ContentTypeAddition is Off. Copy and Equals cover the same eight members, and two
' XmlIgnore Boolean views translate Enable and ContentTypeAddition to and from text, each with its
' own spelling.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <XmlType(TypeName:="Ifax")>
    Public Class CPermanentIfax

        ''' <summary>
        ''' False.ToString gives the text False, the same form CStr writes in IsEnable, so the
        ''' default reads back as False through that view.
        ''' </summary>
        Private myEnable As String = False.ToString
        Private myCharSet As String = CharSet_us_ascii
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        Private myMdnDsn As New CMdnDsn
        ''' <summary>
        ''' Kept as text; nothing in this class parses or checks it as a number.
        ''' </summary>
        Private myFileSize As String = "0"
        Private myReport As New CIfaxPermanentReport
        Private myMachineReceptionAbility As New CIfaxModeCapability()
        Private myContentTypeAddition As String = COMMON_OFF

        ''' <summary>
        ''' Public so callers can compare or assign the same texts used as defaults here; the
        ''' CharSet and MaxResolutionSetting setters accept any text.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"


        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>
        ''' Public here, and matched case-sensitively in IsContentTypeAddition, so only the exact
        ''' text On reads as True.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' 4.1
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' 4.1.1
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal value As String)
                myCharSet = value
            End Set
        End Property
        ''' <summary>
        ''' 4.1.2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal value As String)
                myMaxResolutionSetting = value
            End Set
        End Property
        ''' <summary>
        ''' 4.1.3
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MdnDsn() As CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal value As CMdnDsn)
                myMdnDsn = value
            End Set
        End Property
        ''' <summary>
        ''' 4.1.4
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal value As String)
                myFileSize = value
            End Set
        End Property
        ''' <summary>
        ''' 4.1.5
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Report() As CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As CIfaxPermanentReport)
                myReport = value
            End Set
        End Property

        ''' <summary>
        ''' 4.1.6
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal value As CIfaxModeCapability)
                myMachineReceptionAbility = value
            End Set
        End Property

        ''' <summary>
        ''' 4.1.7
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(ByVal value As String)
                myContentTypeAddition = value
            End Set
        End Property

        ''' <summary>
        ''' Strings are assigned directly and the three child objects are replaced by their own Copy
        ''' results; a child set to Nothing makes this throw NullReferenceException.
        ''' </summary>
        Public Function Copy() As CPermanentIfax
            Dim objPermanentIfaxCopy As New CPermanentIfax()
            objPermanentIfaxCopy.Enable = Me.Enable
            objPermanentIfaxCopy.CharSet = Me.CharSet
            objPermanentIfaxCopy.MaxResolutionSetting = Me.MaxResolutionSetting
            objPermanentIfaxCopy.MdnDsn = Me.MdnDsn.Copy
            objPermanentIfaxCopy.FileSize = Me.FileSize
            objPermanentIfaxCopy.Report = Me.Report.Copy
            objPermanentIfaxCopy.MachineReceptionAbility = Me.MachineReceptionAbility.Copy
            objPermanentIfaxCopy.ContentTypeAddition = Me.ContentTypeAddition

            Return objPermanentIfaxCopy
        End Function

        ''' <summary>
        ''' Compares stored text, so Enable values True and true differ here although CBool reads
        ''' both as True; it stops at the first mismatch and throws if objInfo or any member on this
        ''' side is Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If CharSet.Equals(.CharSet) = False Then Return False
                If MaxResolutionSetting.Equals(.MaxResolutionSetting) = False Then Return False
                If MdnDsn.Equals(.MdnDsn) = False Then Return False
                If FileSize.Equals(.FileSize) = False Then Return False
                If Report.Equals(.Report) = False Then Return False
                If MachineReceptionAbility.Equals(.MachineReceptionAbility) = False Then Return False
                If ContentTypeAddition.Equals(.ContentTypeAddition) = False Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts True or False in any letter case and numeric text such as 0 or 1;
                ' other text, an empty string included, throws InvalidCastException rather than
                ' reading as False.
                Return CBool(myEnable)
            End Get
            Set(Value As Boolean)
                ' CStr of a Boolean writes True or False, not the On and Off that
                ' ContentTypeAddition uses.
                myEnable = CStr(Value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Reading replaces Nothing or empty with Off in the field, so later
                ' ContentTypeAddition, Copy and Equals calls see Off.
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then
                    myContentTypeAddition = COMMON_OFF
                End If
                If myContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(Value As Boolean)
                ' True stores On and False stores Off, replacing any other text.
                If Value Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
