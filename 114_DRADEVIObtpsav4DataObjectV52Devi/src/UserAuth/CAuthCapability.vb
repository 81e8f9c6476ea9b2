' Holds a device's user authentication settings as XML-serializable objects. CAuthCapability
' stores an entry limit, nested authentication data, a default authentication type and an On/Off
' middle server flag. CAuthCustomPatternSetting stores a pattern selection, copy and scan custom
' patterns and an On/Off per-user pattern flag. Each constructor fills every member, so Copy and
' Equals can call the nested objects' own Copy and Equals on a freshly built instance. The flags
' are kept as strings for serialization, while XmlIgnore Boolean properties translate them for
' code.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter

Namespace UserAuth
#Region " CAuthCapability "
    <XmlType(Namespace:="DataObjectV52.Device.UserAuth")> _
    Public Class CAuthCapability

#Region " Constant "
        ''' <summary>
        ''' Exact-case values written to MiddleServerUse; IsMiddleServerUse treats only "On" as
        ''' True.
        ''' </summary>
        Public Const Const_ON As String = "On"
        Public Const Const_OFF As String = "Off"

        ''' <summary>
        ''' Values the constructor and callers can assign to DefaultAuthType; the setter does not
        ''' restrict it to these two.
        ''' </summary>
        Public Const DefaultAuthType_Device As String = "Device"
        Public Const DefaultAuthType_Server As String = "Server"
#End Region

#Region " Declaration "
        ''' <summary>
        ''' Entry limit kept as text and compared as a string, so "10" and "010" count as different.
        ''' </summary>
        Private myMaxEntry As String
        Private myAuthData As CAuthData
        Private myDefaultAuthType As String
        Private myMiddleServerUse As String
#End Region

#Region " Property "
        '--- Change Data Type int -> string
        Public Property MaxEntry() As String
            Get
                Return myMaxEntry
            End Get
            Set(ByVal value As String)
                myMaxEntry = value
            End Set
        End Property

        Public Property AuthData() As CAuthData
            Get
                Return myAuthData
            End Get
            Set(ByVal value As CAuthData)
                myAuthData = value
            End Set
        End Property

        Public Property DefaultAuthType() As String
            Get
                Return myDefaultAuthType
            End Get
            Set(ByVal value As String)
                myDefaultAuthType = value
            End Set
        End Property

        Public Property MiddleServerUse() As String
            Get
                Return myMiddleServerUse
            End Get
            Set(ByVal value As String)
                myMiddleServerUse = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Defaults are an entry limit of "0", fresh authentication data, middle server "Off" and
        ''' device authentication.
        ''' </summary>
        Public Sub New()
            myMaxEntry = "0"
            myAuthData = New CAuthData()
            myMiddleServerUse = Const_OFF
            myDefaultAuthType = DefaultAuthType_Device
        End Sub

        '================================================
        ' Copy
        '================================================
        Public Function Copy() As CAuthCapability
            Dim tgtInfo As New CAuthCapability()

            With tgtInfo
                .MaxEntry = Me.MaxEntry
                ' Only AuthData goes through its own Copy; the strings are immutable, so assigning
                ' them directly is enough.
                .AuthData = Me.AuthData.Copy()
                .DefaultAuthType = Me.DefaultAuthType
                .MiddleServerUse = Me.MiddleServerUse
            End With

            Return tgtInfo
        End Function

        '================================================
        ' Etqu[ÆÎamßso­ÖA±êªtrueA¢êªnull
        '================================================
        Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean
            ' String.Equals is ordinal and case-sensitive, so "on" differs from "On"; it expects
            ' this instance's strings to be non-Nothing, as the constructor leaves them.
            With objInfo
                If Me.MaxEntry.Equals(.MaxEntry) = False Then Return False
                If Me.AuthData.Equals(.AuthData) = False Then Return False
                If Me.DefaultAuthType.Equals(.DefaultAuthType) = False Then Return False
                If Me.MiddleServerUse.Equals(.MiddleServerUse) = False Then Return False
            End With

            Return True
        End Function

#Region " Attached Info "
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only the MiddleServerUse string is
        ''' serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get
                ' Reading rewrites a Nothing or empty value to "Off" in the field itself, so a
                ' later Equals or Copy sees "Off".
                If String.IsNullOrEmpty(myMiddleServerUse) Then
                    myMiddleServerUse = CAuthCapability.Const_OFF
                End If
                ' Only the exact text "On" counts: "ON" reads as False and stays stored unchanged.
                If myMiddleServerUse.Equals(CAuthCapability.Const_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myMiddleServerUse = CAuthCapability.Const_ON
                Else
                    myMiddleServerUse = CAuthCapability.Const_OFF
                End If
            End Set
        End Property
#End Region

    End Class
#End Region

#Region " CAuthCustomPatternSetting "
    ''' <summary>
    ''' Groups the custom pattern settings; each nested object is created in the constructor and
    ''' copied and compared through its own Copy and Equals.
    ''' </summary>
    Public Class CAuthCustomPatternSetting

        ''' <summary>
        ''' Same text as CAuthCapability's On/Off constants but declared separately.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#Region " Declaration "
        Private mySelect As CPatternSettingSelect
        Private myCopyCustomPattern As CCustomPatternSetting
        Private myScanCustomPattern As CCustomPatternSetting
        Private myEveryUserPatternEnable As String
#End Region

#Region " Property "
        ''' <summary>
        ''' Serialized under the element name Select, while code uses SelectData.
        ''' </summary>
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

        Public Property EveryUserPatternEnable() As String
            Get
                Return myEveryUserPatternEnable
            End Get
            Set(ByVal value As String)
                myEveryUserPatternEnable = value
            End Set
        End Property
#End Region

        Public Sub New()
            mySelect = New CPatternSettingSelect()
            myCopyCustomPattern = New CCustomPatternSetting()
            myScanCustomPattern = New CCustomPatternSetting()
            myEveryUserPatternEnable = COMMON_OFF
        End Sub

        Public Function Copy() As CAuthCustomPatternSetting
            Dim info As New CAuthCustomPatternSetting()
            With info
                ' Nested objects are rebuilt through their own Copy methods, and the flag string
                ' is assigned directly.
                .SelectData = Me.SelectData.Copy()
                .CopyCustomPattern = Me.CopyCustomPattern.Copy()
                .ScanCustomPattern = Me.ScanCustomPattern.Copy()
                .EveryUserPatternEnable = Me.EveryUserPatternEnable
            End With
            Return info
        End Function

        Public Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            With objInfo
                ' Stops at the first differing member: the selection, then the copy pattern, the
                ' scan pattern, and finally the flag with case-sensitive String.Equals.
                If Me.SelectData.Equals(.SelectData) = False Then Return False
                If Me.CopyCustomPattern.Equals(.CopyCustomPattern) = False Then Return False
                If Me.ScanCustomPattern.Equals(.ScanCustomPattern) = False Then Return False
                If Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable) = False Then Return False
            End With
            Return True
        End Function

#Region " Attached Info "
        <XmlIgnore()> _
        Public Property IsEveryUserPatternEnable() As Boolean
            Get
                ' The VB = operator treats Nothing as an empty string, so a Nothing flag reads as
                ' False here and, unlike IsMiddleServerUse, is not rewritten.
                If Me.myEveryUserPatternEnable = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two constants, so after any assignment the flag is exactly "On"
                ' or "Off".
                If value = True Then
                    Me.myEveryUserPatternEnable = COMMON_ON
                Else
                    Me.myEveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class
#End Region

End Namespace
