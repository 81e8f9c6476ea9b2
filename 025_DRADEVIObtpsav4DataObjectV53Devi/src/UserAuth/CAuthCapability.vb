' Holds user authentication capability and custom pattern settings as XML-serializable data.
' On/Off flags are stored as the strings "On" and "Off" so they serialize as text, while an
' XmlIgnore'd Boolean property gives a true/false view over the same backing field.
' CAuthCapability bundles an entry limit, a nested CAuthData and a default authentication type.
' CAuthCustomPatternSetting bundles a Select block, copy and scan custom patterns, and an
' every-user flag. Both classes have a Copy that deep-copies nested objects and shares strings,
' and an Equals that compares members in declaration order and stops at the first mismatch.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace UserAuth

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.UserAuth")> _
    Public Class CAuthCapability

#Region "XML :Constant "
        Public Const Const_ON As String = "On"

        Public Const Const_OFF As String = "Off"

#End Region

#Region "XML : MaxEntry"
        ''' <summary>
        ''' MaxEntry is kept as a string starting at "0"; Equals compares it as text, so "0" and
        ''' "00" count as different.
        ''' </summary>
        Private myMaxEntry As String = "0"

        Public Property MaxEntry() As String
            Get
                Return myMaxEntry
            End Get
            Set(ByVal Value As String)
                myMaxEntry = Value
            End Set
        End Property
#End Region

#Region "XML :AuthData"
        Private myAuthData As CAuthData

        Public Property AuthData() As CAuthData
            Get
                Return myAuthData
            End Get
            Set(ByVal Value As CAuthData)
                myAuthData = Value
            End Set
        End Property
#End Region

#Region "XML :DefaultAuthType"
        ''' <summary>
        ''' Has no initializer here; the constructor sets it to DefaultAuthType_Device, and the two
        ''' constants below are the values the class names for it.
        ''' </summary>
        Private myDefaultAuthType As String

        Public Property DefaultAuthType() As String
            Get
                Return myDefaultAuthType
            End Get
            Set(ByVal Value As String)
                myDefaultAuthType = Value
            End Set
        End Property

        Public Const DefaultAuthType_Device As String = "Device"

        Public Const DefaultAuthType_Server As String = "Server"

#End Region

#Region "XML :MiddleServerUse"
        ''' <summary>
        ''' Boolean view of MiddleServerUse, excluded from serialization so only the string element
        ''' is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty backing value is rewritten to
                ' "Off" before the comparison.
                If (String.IsNullOrEmpty(myMiddleServerUse)) Then
                    myMiddleServerUse = Const_OFF
                End If

                ' Uses an ordinal, case-sensitive match, so only exactly "On" gives True; "on" or
                ' "ON" give False.
                Return CBool(IIf(myMiddleServerUse.Equals(Const_ON), True, False))
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    myMiddleServerUse = Const_ON
                Else
                    myMiddleServerUse = Const_OFF
                End If
            End Set
        End Property
        Private myMiddleServerUse As String = Const_OFF

        ''' <summary>
        ''' Raw serialized string; any text is accepted, and any value other than "On" reads as
        ''' False through IsMiddleServerUse.
        ''' </summary>
        Public Property MiddleServerUse() As String
            Get
                Return myMiddleServerUse
            End Get
            Set(ByVal Value As String)
                myMiddleServerUse = Value
            End Set
        End Property
#End Region

        Public Sub New()
            '----------------------------------------
            ' Initializes valuable.
            '----------------------------------------
            myMaxEntry = "0"
            ' AuthData starts as a fresh CAuthData, so Copy and Equals can call into it without a
            ' Nothing check.
            myAuthData = New CAuthData
            myMiddleServerUse = Const_OFF
            myDefaultAuthType = DefaultAuthType_Device
        End Sub

        Public Function Copy() As CAuthCapability
            Dim objNew As New CAuthCapability

            With objNew
                .MaxEntry = MaxEntry
                ' AuthData is the only member cloned deeply; the strings are assigned directly,
                ' which is enough because strings are immutable.
                .AuthData = AuthData.Copy
                .DefaultAuthType = DefaultAuthType
                .MiddleServerUse = MiddleServerUse
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' String members are compared with case-sensitive String.Equals; objInfo must not be
        ''' Nothing and this instance's strings must be set, or the calls throw
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean
            With objInfo

                If (Not MaxEntry.Equals(.MaxEntry)) Then
                    Return False
                End If

                If (Not AuthData.Equals(.AuthData)) Then
                    Return False
                End If

                If (Not DefaultAuthType.Equals(.DefaultAuthType)) Then
                    Return False
                End If

                If (Not MiddleServerUse.Equals(.MiddleServerUse)) Then
                    Return False
                End If


            End With

            Return True
        End Function
    End Class

    Public Class CAuthCustomPatternSetting

#Region "XML : Select "
        Private mySelect As New CPatternSettingSelect
        ''' <summary>
        ''' The property is named SelectData but serializes under the element name Select.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Select")> _
        Public Property SelectData() As CPatternSettingSelect
            Get
                Return mySelect
            End Get
            Set(ByVal Value As CPatternSettingSelect)
                mySelect = Value
            End Set
        End Property
#End Region

#Region "XML :CopyCustemPattern"
        Private myCopyCustomPattern As New CCustomPatternSetting
        <System.Xml.Serialization.XmlElement(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern() As CCustomPatternSetting
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal Value As CCustomPatternSetting)
                myCopyCustomPattern = Value
            End Set
        End Property
#End Region
#Region "XML :ScanCustemPattern"
        Private myScanCustomPattern As New CCustomPatternSetting
        <System.Xml.Serialization.XmlElement(ElementName:="ScanCustomPattern")> _
        Public Property ScanCustomPattern() As CCustomPatternSetting
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal Value As CCustomPatternSetting)
                myScanCustomPattern = Value
            End Set
        End Property
#End Region

#Region "XML :EveryUserPatternEnable"
        Public Const COMMON_ON As String = "On"

        Public Const COMMON_OFF As String = "Off"

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEveryUserPatternEnable() As Boolean
            Get
                ' Unlike IsMiddleServerUse, no normalization is done; VB's = treats Nothing as an
                ' empty string, so a Nothing or empty value simply reads False, and under the
                ' default binary compare the match is case-sensitive.
                Return CBool(IIf(Me.myEveryUserPatternEnable = COMMON_ON, True, False))
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    Me.myEveryUserPatternEnable = COMMON_ON
                Else
                    Me.myEveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property
        Private myEveryUserPatternEnable As String = COMMON_OFF

        Public Property EveryUserPatternEnable() As String
            Get
                Return myEveryUserPatternEnable
            End Get
            Set(ByVal Value As String)
                myEveryUserPatternEnable = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Members are initialized inline, so even this empty constructor leaves each nested
        ''' setting non-Nothing and the flag at "Off".
        ''' </summary>
        Public Sub New()
        End Sub

        Public Function Copy() As CAuthCustomPatternSetting
            Dim objNew As New CAuthCustomPatternSetting

            With objNew
                ' The three nested settings are cloned through their own Copy; the flag string is
                ' shared as is.
                .SelectData = SelectData.Copy
                .CopyCustomPattern = CopyCustomPattern.Copy
                .ScanCustomPattern = ScanCustomPattern.Copy
                .EveryUserPatternEnable = EveryUserPatternEnable
            End With
            Return objNew
        End Function

        Public Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean

            With objInfo

                ' Compares Select, the copy pattern, the scan pattern, then the flag; objInfo must
                ' not be Nothing.
                If (Not SelectData.Equals(.SelectData)) Then
                    Return False
                End If

                If (Not CopyCustomPattern.Equals(.CopyCustomPattern)) Then
                    Return False
                End If

                If (Not ScanCustomPattern.Equals(.ScanCustomPattern)) Then
                    Return False
                End If

                If (Not EveryUserPatternEnable.Equals(.EveryUserPatternEnable)) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class

End Namespace
