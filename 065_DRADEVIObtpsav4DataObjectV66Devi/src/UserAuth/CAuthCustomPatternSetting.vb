' Holds one custom-pattern authentication setting for XML serialization: a selection object,
' separate copy and scan custom patterns, and an every-user flag stored as "On"/"Off" text. Each
' sub-object is created in the constructor, so Copy and Equals can dereference them on a new
' instance. Copy rebuilds the setting through the parts' own Copy methods, and Equals compares the
' parts one by one. IsEveryUserPatternEnable is a Boolean view of the flag text and is not
' serialized.
Imports system.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter

Namespace UserAuth
    Public Class CAuthCustomPatternSetting
#Region " Field "
        Private mySelect As CPatternSettingSelect
        Private myCopyCustomPattern As CCustomPatternSetting
        Private myScanCustomPattern As CCustomPatternSetting

        ''' <summary>
        ''' Raw flag text as read from or written to XML; the COMMON_ON and COMMON_OFF constants are
        ''' the expected values, but the property setter accepts any string.
        ''' </summary>
        Private myEveryUserPatternEnable As String

#End Region

#Region "Constants"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region " Property "
        <XmlElement(ElementName:="Select")> _
        Public Property SelectData() As CPatternSettingSelect
            Get
                Return mySelect
            End Get
            Set(ByVal value As CPatternSettingSelect)
                mySelect = value
            End Set
        End Property

        <XmlElement(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern() As CCustomPatternSetting
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal value As CCustomPatternSetting)
                myCopyCustomPattern = value
            End Set
        End Property


        <XmlElement(ElementName:="ScanCustomPattern")> _
                Public Property ScanCustomPattern() As CCustomPatternSetting
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal value As CCustomPatternSetting)
                myScanCustomPattern = value
            End Set
        End Property


        ''' <summary>
        ''' With no XmlElement attribute, XmlSerializer writes this public property under its own
        ''' name, EveryUserPatternEnable.
        ''' </summary>
        Public Property EveryUserPatternEnable() As String
            Get
                Return myEveryUserPatternEnable
            End Get
            Set(ByVal value As String)
                myEveryUserPatternEnable = value
            End Set
        End Property

#End Region

#Region " Constructor "
        Public Sub New()
            mySelect = New CPatternSettingSelect
            myCopyCustomPattern = New CCustomPatternSetting
            myScanCustomPattern = New CCustomPatternSetting
            ' A new setting starts with the every-user pattern disabled.
            myEveryUserPatternEnable = COMMON_OFF
        End Sub
#End Region

#Region " method "
        Public Function Copy() As CAuthCustomPatternSetting
            Dim dest As New CAuthCustomPatternSetting
            With dest
                .SelectData = SelectData.Copy
                .CopyCustomPattern = CopyCustomPattern.Copy
                .ScanCustomPattern = ScanCustomPattern.Copy
                ' Strings are immutable, so sharing the reference gives the copy an independent
                ' value.
                .EveryUserPatternEnable = EveryUserPatternEnable
            End With
            Return dest
        End Function

        ''' <summary>
        ''' objInfo and all of its parts must be non-null, since each is dereferenced. The check
        ''' returns at the first part that differs, and the flag text is compared case-sensitively,
        ''' so "on" and "On" are unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            With objInfo
                If Me.SelectData.Equals(.SelectData) = False Then Return False
                If Me.CopyCustomPattern.Equals(.CopyCustomPattern) = False Then Return False
                If Me.ScanCustomPattern.Equals(.ScanCustomPattern) = False Then Return False
                If Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Marked XmlIgnore so the Boolean is not serialized alongside the string it wraps.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEveryUserPatternEnable() As Boolean
            Get
                ' Only the exact text "On" yields True; "on", "ON" or Nothing all read as False.
                If (myEveryUserPatternEnable = COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two constants, so setting a value and reading it back returns
                ' the same Boolean.
                If (value = True) Then
                    myEveryUserPatternEnable = COMMON_ON
                Else
                    myEveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
