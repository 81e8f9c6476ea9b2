' Holds the user-authentication parameter objects as string-backed data that XmlSerializer can
' write and read back, with typed views over those strings and value-style Copy and Equals
' helpers. Each class keeps its state in private fields behind public read/write properties, while
' the XmlIgnore-marked properties turn the stored text into Boolean or Integer on every access
' without adding XML elements of their own. Copy always builds a fresh instance through the
' parameterless constructor, assigns each carried property, and calls Copy on nested objects and
' on every collection element. Every Equals overload compares member by member and returns False
' at the first difference; the collection classes first compare counts and then elements in index
' order. CServerSetting ties these together: it owns a function-limit object, a domain-info list
' and a ticket object, and resolves its 1-based default-domain text into an entry of that list.
Option Strict On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' The XML type name is given explicitly, so the serialized form does not depend on the class
    ''' name.
    ''' </summary>
    <XmlType(TypeName:="ServerSetting")> _
    Public Class CServerSetting

        ''' <summary>
        ''' These are the only two values the IsSearchAttributeAuthPermission setter writes, and
        ''' COMMON_OFF is also the constructor default and the value an empty setting is normalized
        ''' to.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Nds As String = "Nds"
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"

        ''' <summary>
        ''' AuthenticationWithPassword_Input is the value New assigns; the property itself accepts
        ''' any string.
        ''' </summary>
        Public Const AuthenticationWithPassword_Input As String = "Input"
        Public Const AuthenticationWithPassword_UserAuthentication As String = "UserAuthentication"
        Public Const AuthenticationWithPassword_DynamicAuthentication As String = "DynamicAuthentication"

        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"

        Private myServerType As String
        Private myActiveDirectoryDomain As String
        Private myNtlmDomain As String
        Private myNdsTree As String
        Private myNdsContext As String
        Private myAuthenticationWithPassword As String
        Private myFunctionLimit As CFunctionLimit
        ''' <summary>
        ''' Holds a 1-based position as text, resolved against myActiveDirectoryDomainInfoList by
        ''' DefaultActiveDirectoryDomainInfo rather than holding a domain itself.
        ''' </summary>
        Private myDefaultActiveDirectoryDomain As String
        Private myActiveDirectoryDomainInfoList As CActiveDirectoryDomainInfoList
        ''' <summary>
        ''' Numeric text read through DefaultServerNumber; Equals compares this raw text, not the
        ''' parsed number.
        ''' </summary>
        Private myDefaultServer As String
        Private myActiveDirectoryTicket As CActiveDirectoryTicket
        Private mySearchAttributeAuthPermission As String
        ''' <summary>
        ''' New does not assign this, so it starts as False; Copy does not carry it and Equals does
        ''' not compare it.
        ''' </summary>
        Private myDefaultServerModifyFlag As Boolean

        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property

        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

        Public Property NtlmDomain() As String
            Get
                Return myNtlmDomain
            End Get
            Set(ByVal Value As String)
                myNtlmDomain = Value
            End Set
        End Property

        Public Property NdsTree() As String
            Get
                Return myNdsTree
            End Get
            Set(ByVal Value As String)
                myNdsTree = Value
            End Set
        End Property

        Public Property NdsContext() As String
            Get
                Return myNdsContext
            End Get
            Set(ByVal Value As String)
                myNdsContext = Value
            End Set
        End Property

        Public Property AuthenticationWithPassword() As String
            Get
                Return myAuthenticationWithPassword
            End Get
            Set(ByVal Value As String)
                myAuthenticationWithPassword = Value
            End Set
        End Property

        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal Value As CFunctionLimit)
                myFunctionLimit = Value
            End Set
        End Property

        Public Property DefaultActiveDirectoryDomain() As String
            Get
                Return myDefaultActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myDefaultActiveDirectoryDomain = Value
            End Set
        End Property

        Public Property ActiveDirectoryDomainInfoList() As CActiveDirectoryDomainInfoList
            Get
                Return myActiveDirectoryDomainInfoList
            End Get
            Set(ByVal Value As CActiveDirectoryDomainInfoList)
                myActiveDirectoryDomainInfoList = Value
            End Set
        End Property

        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal Value As String)
                myDefaultServer = Value
            End Set
        End Property

        Public Property ActiveDirectoryTicket() As CActiveDirectoryTicket
            Get
                Return myActiveDirectoryTicket
            End Get
            Set(ByVal Value As CActiveDirectoryTicket)
                myActiveDirectoryTicket = Value
            End Set
        End Property

        Public Property SearchAttributeAuthPermission() As String
            Get
                Return mySearchAttributeAuthPermission
            End Get
            Set(ByVal Value As String)
                mySearchAttributeAuthPermission = Value
            End Set
        End Property

        Public Property DefaultServerModifyFlag() As Boolean
            Get
                Return myDefaultServerModifyFlag
            End Get
            Set(ByVal Value As Boolean)
                myDefaultServerModifyFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor; the values set here are what any
        ''' element absent from the XML keeps after deserialization.
        ''' </summary>
        Public Sub New()
            myServerType = ""
            myActiveDirectoryDomain = ""
            myNtlmDomain = ""
            myNdsTree = ""
            myNdsContext = ""
            myAuthenticationWithPassword = AuthenticationWithPassword_Input
            myFunctionLimit = New CFunctionLimit
            ' "1" points at the first entry of the domain-info list; while that list is empty,
            ' DefaultActiveDirectoryDomainInfo still returns "".
            myDefaultActiveDirectoryDomain = "1"
            myActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
            myDefaultServer = "1"
            myActiveDirectoryTicket = New CActiveDirectoryTicket
            mySearchAttributeAuthPermission = COMMON_OFF
        End Sub


        ''' <summary>
        ''' Strings are assigned directly, which is enough because .NET strings are immutable;
        ''' nested objects go through their own Copy so the clone gets separate instances.
        ''' </summary>
        Public Function Copy() As CServerSetting
            Dim myClone As New CServerSetting
            With myClone
                .ServerType = Me.ServerType
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
                .NtlmDomain = Me.NtlmDomain
                .NdsTree = Me.NdsTree
                .NdsContext = Me.NdsContext
                .AuthenticationWithPassword = Me.AuthenticationWithPassword
                ' If a caller has set FunctionLimit, ActiveDirectoryDomainInfoList or
                ' ActiveDirectoryTicket to Nothing, the matching Copy call here throws
                ' NullReferenceException.
                .FunctionLimit = Me.FunctionLimit.Copy
                .DefaultActiveDirectoryDomain = Me.DefaultActiveDirectoryDomain
                .ActiveDirectoryDomainInfoList = Me.ActiveDirectoryDomainInfoList.Copy
                .DefaultServer = Me.DefaultServer
                .ActiveDirectoryTicket = Me.ActiveDirectoryTicket.Copy
                .SearchAttributeAuthPermission = Me.SearchAttributeAuthPermission
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so it runs only when the argument is
        ''' statically a CServerSetting. It compares just FunctionLimit, DefaultServer,
        ''' ActiveDirectoryTicket and SearchAttributeAuthPermission, so two settings differing only
        ''' in ServerType, the domain fields, AuthenticationWithPassword,
        ''' DefaultActiveDirectoryDomain or the domain-info list compare equal. objInfo must not be
        ''' Nothing, since every check dereferences it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CServerSetting) As Boolean
            With objInfo
                If Me.FunctionLimit.Equals(.FunctionLimit) = False Then Return False
                ' String.Equals is ordinal and case-sensitive, so "1" and "01" differ here
                ' although DefaultServerNumber returns 1 for both.
                If Me.DefaultServer.Equals(.DefaultServer) = False Then Return False
                If Me.ActiveDirectoryTicket.Equals(.ActiveDirectoryTicket) = False Then Return False
                ' Raw text is compared, so "on" and "On" count as different even though
                ' IsSearchAttributeAuthPermission reads both as True.
                If Me.SearchAttributeAuthPermission.Equals(.SearchAttributeAuthPermission) = False Then Return False
            End With
            Return True
        End Function


        ''' <summary>
        ''' Converts the stored 1-based position to a 0-based index and returns that entry's
        ''' ActiveDirectoryDomain, falling back to "" for non-numeric text or an out-of-range index.
        ''' Example with three entries: "3" gives index 2 and the third entry's domain; "4" gives 3,
        ''' which is not below Count 3, so ""; "0" gives -1 and also "".
        ''' </summary>
        Public Function DefaultActiveDirectoryDomainInfo() As String
            Dim myDefaultActiveDirectoryDomainInfo As String = ""
            If IsNumeric(myDefaultActiveDirectoryDomain) = True Then
                ' CInt rounds half to even, so "1.5" becomes 2 and selects index 1; text IsNumeric
                ' accepts but outside Integer range, such as "99999999999", makes CInt throw
                ' OverflowException.
                Dim myNumber As Integer = CInt(myDefaultActiveDirectoryDomain) - 1
                If myNumber > -1 AndAlso myNumber < myActiveDirectoryDomainInfoList.Count Then
                    myDefaultActiveDirectoryDomainInfo = myActiveDirectoryDomainInfoList.Item(myNumber).ActiveDirectoryDomain
                End If
            End If
            Return myDefaultActiveDirectoryDomainInfo
        End Function
        ''' <summary>
        ''' Returns the stored number as-is with no range check, so "0" or "-2" come back unchanged;
        ''' non-numeric text, including "", gives 0, and "2.5" gives 2 through CInt's half-to-even
        ''' rounding.
        ''' </summary>
        Public Function DefaultServerNumber() As Integer
            If IsNumeric(myDefaultServer) = False Then Return 0
            Return CInt(myDefaultServer)
        End Function

        ''' <summary>
        ''' Kept out of XML so only the SearchAttributeAuthPermission text is serialized; this
        ''' property is a Boolean view over that text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSearchAttributeAuthPermission() As Boolean
            Get
                ' The getter writes back to the field here, so merely reading it turns Nothing or
                ' "" into "Off"; Equals then sees "Off" and no longer a missing value.
                If mySearchAttributeAuthPermission Is Nothing OrElse mySearchAttributeAuthPermission.Length = 0 Then
                    mySearchAttributeAuthPermission = CServerSetting.COMMON_OFF
                End If
                ' Comparing upper-cased text makes "on", "On" and "ON" all read as True, while any
                ' other text, such as "Off" or "Yes", reads as False.
                If mySearchAttributeAuthPermission.ToUpper.Equals(CServerSetting.COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySearchAttributeAuthPermission = CServerSetting.COMMON_ON
                Else
                    mySearchAttributeAuthPermission = CServerSetting.COMMON_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' LimitOn holds Boolean text ("True"/"False") parsed with CBool, unlike CTrackBoxLimit, whose
    ''' switch holds "On"/"Off".
    ''' </summary>
    <XmlType(TypeName:="TotalPrint")> _
    Public Class CTotalPrint
        Private myLimit As String
        Private myLimitOn As String

        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property

        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property

        Public Sub New()
            myLimit = ""
            ' Must stay text CBool can parse, since IsLimitOn and Equals convert it on every call.
            myLimitOn = "False"
        End Sub

        Public Function Copy() As CTotalPrint
            Dim myClone As New CTotalPrint
            With myClone
                .Limit = Me.Limit
                .LimitOn = Me.LimitOn
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' Compares the parsed switch rather than its text, so "True" and "true" match; LimitOn on
        ''' either side must hold text CBool accepts ("True", "False" or a number), otherwise CBool
        ''' throws InvalidCastException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTotalPrint) As Boolean
            With objInfo
                Dim myThisLimitOn As Boolean = Me.IsLimitOn
                Dim myInfoLimitOn As Boolean = .IsLimitOn
                If myThisLimitOn <> myInfoLimitOn Then Return False
                ' Limit is compared only while the limit is on, so two switched-off objects with
                ' different Limit text still compare equal.
                If myThisLimitOn = True AndAlso Me.Limit.Equals(.Limit) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Restores the same state as New; CStr(False) yields "False".
        ''' </summary>
        Public Sub SetDefault()
            myLimit = ""
            myLimitOn = CStr(False)
        End Sub

        ''' <summary>
        ''' CBool reads "True"/"False" in any case and numeric text (non-zero is True); "" or "On"
        ''' throws InvalidCastException.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                Return CBool(myLimitOn)
            End Get
            Set(ByVal Value As Boolean)
                myLimitOn = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Integer view of Limit: non-numeric text, including the default "", reads as 0; the
        ''' setter stores CStr of the number, so 25 is kept as "25".
        ''' </summary>
        <XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                If IsNumeric(myLimit) = False Then Return 0
                Return CInt(myLimit)
            End Get
            Set(ByVal Value As Integer)
                myLimit = CStr(Value)
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The XML type name differs from the class name, so renaming the class does not change the
    ''' serialized element type.
    ''' </summary>
    <XmlType(TypeName:="BoxNumberLimit")> _
    Public Class CTrackBoxLimit
        Private myLimitOn As String
        Private myLimit As String

        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property

        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' The switch uses "On"/"Off" text here, and Limit starts at "0" rather than "".
        ''' </summary>
        Public Sub New()
            myLimitOn = "Off"
            myLimit = "0"
        End Sub

        Public Function Copy() As CTrackBoxLimit
            Dim myClone As New CTrackBoxLimit
            With myClone
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' objInfo and both LimitOn values must not be Nothing, because String.Equals is called on
        ''' them.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTrackBoxLimit) As Boolean
            With objInfo
                Dim myThisLimitOn As String = Me.LimitOn
                Dim myInfoLimitOn As String = .LimitOn
                ' Raw, case-sensitive text is compared, so "on" and "On" differ here even though
                ' IsLimitOn treats both as on.
                If myThisLimitOn.Equals(myInfoLimitOn) = False Then Return False
                If Me.IsLimitOn = True AndAlso Me.Limit.Equals(.Limit) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Same state as New: switch "Off" and limit "0".
        ''' </summary>
        Public Sub SetDefault()
            myLimitOn = "Off"
            myLimit = "0"
        End Sub

        ''' <summary>
        ''' Only the exact text "Off" reads as off; "off", "", Nothing or any other text reads as
        ''' on, and the setter writes back only "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                If myLimitOn = "Off" Then Return False
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myLimitOn = "On"
                Else
                    myLimitOn = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Non-numeric Limit text reads as 0 and an out-of-range number makes CInt throw
        ''' OverflowException; the setter stores CStr of the value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                If IsNumeric(myLimit) = False Then Return 0
                Return CInt(myLimit)
            End Get
            Set(ByVal Value As Integer)
                myLimit = CStr(Value)
            End Set
        End Property

    End Class

    ''' <summary>
    ''' No TypeName is given, so XmlSerializer uses the class name as the XML type name inside this
    ''' namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CTrackBwSend

        Private mySend As String
        Private myLimitOn As String
        Private myLimit As String

        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal Value As String)
                mySend = Value
            End Set
        End Property

        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property

        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property

        Public Sub New()
            ' Send and LimitOn hold Boolean text parsed by CBool in IsSend and IsLimitOn, so they
            ' must stay "True"/"False" or numeric.
            mySend = "False"
            myLimitOn = "False"
            myLimit = ""
        End Sub

        Public Function Copy() As CTrackBwSend
            Dim myClone As New CTrackBwSend
            With myClone
                .Send = Me.Send
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' Compares all three fields as raw, case-sensitive text, so "True" and "true" differ here
        ''' although IsSend reads both as True; every field on both sides must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTrackBwSend) As Boolean
            With objInfo
                If Me.Send.Equals(.Send) = False Then Return False
                If Me.LimitOn.Equals(.LimitOn) = False Then Return False
                ' Limit is compared even while LimitOn is "False", unlike CTotalPrint.Equals,
                ' which ignores Limit when its limit is off.
                If Me.Limit.Equals(.Limit) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Same state as New; CStr(False) gives "False".
        ''' </summary>
        Public Sub SetDefault()
            mySend = CStr(False)
            myLimitOn = CStr(False)
            myLimit = ""
        End Sub

        ''' <summary>
        ''' CBool throws InvalidCastException for text that is neither Boolean nor numeric, such as
        ''' "" or "On".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                Return CBool(mySend)
            End Get
            Set(ByVal Value As Boolean)
                mySend = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                Return CBool(myLimitOn)
            End Get
            Set(ByVal Value As Boolean)
                myLimitOn = CStr(Value)
            End Set
        End Property

    End Class

    <XmlType(TypeName:="ColorSend")> _
    Public Class CTrackColorSend

        Private mySend As String

        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal Value As String)
                mySend = Value
            End Set
        End Property

        Public Sub New()
            ' "False" keeps the IsSend getter parseable from the start.
            mySend = "False"
        End Sub

        Public Function Copy() As CTrackColorSend
            Dim myClone As New CTrackColorSend
            With myClone
                .Send = Me.Send
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' Compares parsed Booleans, so "False" and "false" match; both Send values must be text
        ''' CBool accepts, or the comparison throws InvalidCastException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTrackColorSend) As Boolean
            With objInfo
                If Me.IsSend.Equals(.IsSend) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Same state as New.
        ''' </summary>
        Public Sub SetDefault()
            mySend = CStr(False)
        End Sub

        ''' <summary>
        ''' The only typed view of Send; the setter writes "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                Return CBool(mySend)
            End Get
            Set(ByVal Value As Boolean)
                mySend = CStr(Value)
            End Set
        End Property

    End Class

    <XmlType(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CTextControl
        Private myValue As String

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        Public Sub New()
            myValue = ""
        End Sub

        Public Function Copy() As CTextControl
            Dim myClone As New CTextControl
            With myClone
                .Value = Me.Value
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison; objInfo and both values must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTextControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Value is a real Boolean here rather than Boolean text, so it serializes as an XML boolean
    ''' and needs no parsing.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CToggleControl
        Private myValue As Boolean
        Private myTrueButtonName As String
        Private myFalseButtonName As String

        Public Property Value() As Boolean
            Get
                Return myValue
            End Get
            Set(ByVal Value As Boolean)
                myValue = Value
            End Set
        End Property

        Public Property TrueButtonName() As String
            Get
                Return myTrueButtonName
            End Get
            Set(ByVal Value As String)
                myTrueButtonName = Value
            End Set
        End Property

        Public Property FalseButtonName() As String
            Get
                Return myFalseButtonName
            End Get
            Set(ByVal Value As String)
                myFalseButtonName = Value
            End Set
        End Property

        Public Sub New()
            myValue = False
            myTrueButtonName = ""
            myFalseButtonName = ""
        End Sub

        Public Function Copy() As CToggleControl
            Dim myClone As New CToggleControl
            With myClone
                .Value = Me.Value
                .TrueButtonName = Me.TrueButtonName
                .FalseButtonName = Me.FalseButtonName
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' Value is compared as a Boolean, the two button names as case-sensitive strings.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CToggleControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then Return False
                If Me.TrueButtonName.Equals(.TrueButtonName) = False Then Return False
                If Me.FalseButtonName.Equals(.FalseButtonName) = False Then Return False
            End With
            Return True
        End Function

    End Class

    <XmlType(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CStringControl
        Private myValue As String
        Private myListType As String
        Private myListButtonName As String

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal Value As String)
                myListType = Value
            End Set
        End Property

        Public Property ListButtonName() As String
            Get
                Return myListButtonName
            End Get
            Set(ByVal Value As String)
                myListButtonName = Value
            End Set
        End Property

        Public Sub New()
            myValue = ""
            myListType = ""
            myListButtonName = ""
        End Sub

        Public Function Copy() As CStringControl
            Dim myClone As New CStringControl
            With myClone
                .Value = Me.Value
                .ListType = Me.ListType
                .ListButtonName = Me.ListButtonName
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' All three strings are compared ordinally, and each must be non-Nothing on this instance.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStringControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then Return False
                If Me.ListType.Equals(.ListType) = False Then Return False
                If Me.ListButtonName.Equals(.ListButtonName) = False Then Return False
            End With
            Return True
        End Function

    End Class

    <XmlType(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CStringInputControl
        Private myValue As String
        Private myDisplayType As String
        Private myKeyBoardType As String
        ''' <summary>
        ''' Min and Max are kept as text; nothing here parses them or checks Min against Max.
        ''' </summary>
        Private myMin As String
        Private myMax As String

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        Public Property DisplayType() As String
            Get
                Return myDisplayType
            End Get
            Set(ByVal Value As String)
                myDisplayType = Value
            End Set
        End Property

        Public Property KeyBoardType() As String
            Get
                Return myKeyBoardType
            End Get
            Set(ByVal Value As String)
                myKeyBoardType = Value
            End Set
        End Property

        Public Property Min() As String
            Get
                Return myMin
            End Get
            Set(ByVal Value As String)
                myMin = Value
            End Set
        End Property

        Public Property Max() As String
            Get
                Return myMax
            End Get
            Set(ByVal Value As String)
                myMax = Value
            End Set
        End Property

        Public Sub New()
            myValue = ""
            myDisplayType = ""
            myKeyBoardType = ""
            myMin = ""
            myMax = ""
        End Sub

        Public Function Copy() As CStringInputControl
            Dim myClone As New CStringInputControl
            With myClone
                .Value = Me.Value
                .DisplayType = Me.DisplayType
                .KeyBoardType = Me.KeyBoardType
                .Min = Me.Min
                .Max = Me.Max
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' Min and Max are compared as text, so "5" and "05" differ although they name the same
        ''' number.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStringInputControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then Return False
                If Me.DisplayType.Equals(.DisplayType) = False Then Return False
                If Me.KeyBoardType.Equals(.KeyBoardType) = False Then Return False
                If Me.Min.Equals(.Min) = False Then Return False
                If Me.Max.Equals(.Max) = False Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Pairs a selected Value with its list of choices; nothing here checks that Value appears in
    ''' SelectionList.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CStaticSelectionControl
        Private myValue As String
        Private myListType As String
        Private mySelectionList As CSelectionList

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal Value As String)
                myListType = Value
            End Set
        End Property

        Public Property SelectionList() As CSelectionList
            Get
                Return mySelectionList
            End Get
            Set(ByVal Value As CSelectionList)
                mySelectionList = Value
            End Set
        End Property

        Public Sub New()
            myValue = ""
            myListType = ""
            ' Created here so Copy and Equals can call methods on SelectionList without a Nothing
            ' check.
            mySelectionList = New CSelectionList
        End Sub

        Public Function Copy() As CStaticSelectionControl
            Dim myClone As New CStaticSelectionControl
            With myClone
                .Value = Me.Value
                .ListType = Me.ListType
                ' Copy on the list copies each element too, so the clone's list holds separate
                ' CSelectionData instances.
                .SelectionList = Me.SelectionList.Copy
            End With
            Return myClone
        End Function

        Public Function Equals(ByVal objInfo As CStaticSelectionControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then Return False
                If Me.ListType.Equals(.ListType) = False Then Return False
                ' CSelectionList.Equals returns False when the other list is Nothing, so a missing
                ' list on objInfo gives inequality rather than an exception.
                If Me.SelectionList.Equals(.SelectionList) = False Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Multi-select form of CStaticSelectionControl: the chosen values are a list of strings
    ''' instead of one Value.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CStaticMultipleSelectionControl
        Private myValueList As CStaticMultipleValueList
        Private myListType As String
        Private mySelectionList As CSelectionList

        Public Property ValueList() As CStaticMultipleValueList
            Get
                Return myValueList
            End Get
            Set(ByVal Value As CStaticMultipleValueList)
                myValueList = Value
            End Set
        End Property

        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal Value As String)
                myListType = Value
            End Set
        End Property

        Public Property SelectionList() As CSelectionList
            Get
                Return mySelectionList
            End Get
            Set(ByVal Value As CSelectionList)
                mySelectionList = Value
            End Set
        End Property

        Public Sub New()
            myValueList = New CStaticMultipleValueList
            myListType = ""
            mySelectionList = New CSelectionList
        End Sub

        Public Function Copy() As CStaticMultipleSelectionControl
            Dim myClone As New CStaticMultipleSelectionControl
            With myClone
                ' The value list is copied element by element, so adding to the clone's list
                ' leaves the source unchanged.
                .ValueList = Me.ValueList.Copy
                .ListType = Me.ListType
                .SelectionList = Me.SelectionList.Copy
            End With
            Return myClone
        End Function

        Public Function Equals(ByVal objInfo As CStaticMultipleSelectionControl) As Boolean
            With objInfo
                ' The value lists must hold the same strings in the same order; the same values in
                ' another order compare unequal.
                If Me.ValueList.Equals(.ValueList) = False Then Return False
                If Me.ListType.Equals(.ListType) = False Then Return False
                If Me.SelectionList.Equals(.SelectionList) = False Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Count is stored as text and is compared as text; this class is a single entry, not a
    ''' collection.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CSizeCounter

        Private mySizeCode As String
        Private myCount As String

        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

        Public Sub New()
            mySizeCode = ""
            myCount = ""
        End Sub

        Public Function Copy() As CSizeCounter
            Dim myClone As New CSizeCounter
            With myClone
                .SizeCode = Me.SizeCode
                .Count = Me.Count
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' "10" and "010" count as different because both fields are compared as strings.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSizeCounter) As Boolean
            With objInfo
                If Me.SizeCode.Equals(.SizeCode) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase's List; each member casts to or from CSizeCounter so
    ''' callers never handle Object.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CSizeCounterCollection
        Inherits CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count - 1 makes the underlying list throw
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CSizeCounter
            Get
                Return CType(List(index), CSizeCounter)
            End Get
            Set(ByVal mpnValue As CSizeCounter)
                List(index) = mpnValue
            End Set
        End Property

        ''' <summary>
        ''' Returns the position the new entry was stored at, which is Count before the call.
        ''' </summary>
        Public Function Add(ByVal value As CSizeCounter) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' The list searches with Object.Equals, which CSizeCounter does not override, so IndexOf,
        ''' Contains and Remove find only the same instance, not an entry with equal SizeCode and
        ''' Count.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSizeCounter) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSizeCounter)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSizeCounter)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSizeCounter) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each entry is copied through CSizeCounter.Copy, so the clone shares no entry instances
        ''' with the source.
        ''' </summary>
        Public Function Copy() As CSizeCounterCollection
            Dim myClone As New CSizeCounterCollection
            For i As Integer = 0 To Count - 1 Step 1
                myClone.Add(Item(i).Copy)
            Next
            Return myClone
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different Count, then compares entries pairwise by index,
        ''' so the same entries in another order are unequal; two empty collections are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSizeCounterCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Count - 1 Step 1
                ' Calls the typed CSizeCounter.Equals overload, which compares SizeCode and Count
                ' text.
                If objInfo.Item(i).Equals(Item(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Holds the chosen values of CStaticMultipleSelectionControl as plain strings.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CStaticMultipleValueList
        Inherits CollectionBase

        Public Default Property Item(ByVal index As Integer) As String
            Get
                Return CType(List(index), String)
            End Get
            Set(ByVal mpnValue As String)
                List(index) = mpnValue
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' String overrides Equals with an ordinal, case-sensitive comparison, so IndexOf, Contains
        ''' and Remove match by content: "A" is found for an entry "A" but not for "a".
        ''' </summary>
        Public Function IndexOf(ByVal value As String) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Strings are immutable, so adding the same references gives a fully independent list.
        ''' </summary>
        Public Function Copy() As CStaticMultipleValueList
            Dim myClone As New CStaticMultipleValueList
            For i As Integer = 0 To Count - 1 Step 1
                myClone.Add(Item(i))
            Next
            Return myClone
        End Function

        Public Function Equals(ByVal objInfo As CStaticMultipleValueList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Count - 1 Step 1
                ' Ordinal, case-sensitive comparison in index order; ["A","B"] and ["B","A"] are
                ' unequal.
                If objInfo.Item(i).Equals(Item(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Ordered list of CSelectionData shared by both selection-control classes.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CSelectionList
        Inherits CollectionBase

        Public Default Property Item(ByVal index As Integer) As CSelectionData
            Get
                Return CType(List(index), CSelectionData)
            End Get
            Set(ByVal mpnValue As CSelectionData)
                List(index) = mpnValue
            End Set
        End Property

        Public Function Add(ByVal value As CSelectionData) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CSelectionData) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSelectionData)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSelectionData)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSelectionData) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each element is copied through CSelectionData.Copy, giving the clone its own element
        ''' instances.
        ''' </summary>
        Public Function Copy() As CSelectionList
            Dim myClone As New CSelectionList
            For i As Integer = 0 To Count - 1 Step 1
                myClone.Add(Item(i).Copy)
            Next
            Return myClone
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different Count, then compares elements pairwise by index
        ''' using CSelectionData.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSelectionList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Count - 1 Step 1
                If objInfo.Item(i).Equals(Item(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class

End Namespace
