' Holds access-permission settings as strings: an enable flag, a password, a print level, a change
' level and an extract-image flag. The two flags are stored as text and read or written through
' the Boolean properties, which convert with CBool and CStr. The constructor and SetDefault assign
' the same defaults. Copy duplicates all five fields, and Equals compares them as exact strings.
Option Strict On
Option Explicit On
Option Infer Off

Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CAuthorizeSetting
        Private myEnableAuthority As String
        Private myChangeAuthorizePassword As String
        Private myPermitPrintLevel As String
        Private myPermitChangeLevel As String
        Private myExtractImage As String

        ''' <summary>
        ''' The values PermitPrintLevel can take. New and reset objects use PermitPrintLevel_Deneid.
        ''' </summary>
        Public Const PermitPrintLevel_Deneid As String = "deneid"
        Public Const PermitPrintLevel_LowResolution As String = "LowResolution"
        Public Const PermitPrintLevel_Admit As String = "admit"
        Public Const PermitPrintLevel_Unidentified As String = "Unidentified"

        ''' <summary>
        ''' The values PermitChangeLevel can take. New and reset objects use Type1.
        ''' </summary>
        Public Const PermitChangeLevel_Type1 As String = "Type1"
        Public Const PermitChangeLevel_Type2 As String = "Type2"
        Public Const PermitChangeLevel_Type3 As String = "Type3"
        Public Const PermitChangeLevel_Type4 As String = "Type4"
        Public Const PermitChangeLevel_Type5 As String = "Type5"
        Public Const PermitChangeLevel_Type6 As String = "Type6"
        Public Const PermitChangeLevel_Unidentified As String = "Unidentified"

        'プロパティ
        Public Property EnableAuthority() As String
            Get
                Return myEnableAuthority
            End Get
            Set(ByVal Value As String)
                myEnableAuthority = Value
            End Set
        End Property
        Public Property ChangeAuthorizePassword() As String
            Get
                Return myChangeAuthorizePassword
            End Get
            Set(ByVal Value As String)
                myChangeAuthorizePassword = Value
            End Set
        End Property
        Public Property PermitPrintLevel() As String
            Get
                Return myPermitPrintLevel
            End Get
            Set(ByVal Value As String)
                myPermitPrintLevel = Value
            End Set
        End Property
        Public Property PermitChangeLevel() As String
            Get
                Return myPermitChangeLevel
            End Get
            Set(ByVal Value As String)
                myPermitChangeLevel = Value
            End Set
        End Property
        Public Property ExtractImage() As String
            Get
                Return myExtractImage
            End Get
            Set(ByVal Value As String)
                myExtractImage = Value
            End Set
        End Property
        'コンストラクタ
        Public Sub New()
            ' CStr(False) stores the text "False", which IsEnableAuthority turns back into False
            ' through CBool.
            myEnableAuthority = CStr(False)
            myChangeAuthorizePassword = ""
            myPermitPrintLevel = PermitPrintLevel_Deneid
            myPermitChangeLevel = PermitChangeLevel_Type1
            myExtractImage = CStr(False)
        End Sub

        Public Function Copy() As CAuthorizeSetting
            Dim obj As New CAuthorizeSetting
            With obj
                ' All five fields are strings, so assigning them directly gives a copy that
                ' changes independently of this one.
                .EnableAuthority = EnableAuthority
                .ChangeAuthorizePassword = ChangeAuthorizePassword
                .PermitPrintLevel = PermitPrintLevel
                .PermitChangeLevel = PermitChangeLevel
                .ExtractImage = ExtractImage
            End With
            Return obj
        End Function
        Public Overloads Function Equals(ByVal objInfo As CAuthorizeSetting) As Boolean
            ' Precondition: objInfo is not Nothing and this object's fields are set. The
            ' comparison is exact, so "False" and "false" count as different here, even though
            ' CBool reads both as False.
            With objInfo
                If Not (EnableAuthority.Equals(.EnableAuthority)) Then Return False
                If Not (ChangeAuthorizePassword.Equals(.ChangeAuthorizePassword)) Then Return False
                If Not (PermitPrintLevel.Equals(.PermitPrintLevel)) Then Return False
                If Not (PermitChangeLevel.Equals(.PermitChangeLevel)) Then Return False
                If Not (ExtractImage.Equals(.ExtractImage)) Then Return False
            End With
            Return True
        End Function
        'Boolean用プロパティ
        Public Property IsEnableAuthority() As Boolean
            Get
                ' CBool parses the stored text. A value that is not a Boolean string, such as
                ' "Type1", raises InvalidCastException.
                Return CBool(myEnableAuthority)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores CStr of the value, so EnableAuthority then reads "True" or "False".
                myEnableAuthority = CStr(Value)
            End Set
        End Property
        Public Property IsEnableExtractImage() As Boolean
            Get
                ' Parses the stored text the same way as IsEnableAuthority, so it has the same
                ' need for a Boolean string.
                Return CBool(myExtractImage)
            End Get
            Set(ByVal Value As Boolean)
                myExtractImage = CStr(Value)
            End Set
        End Property
        '初期化
        Public Sub SetDefault()
            ' Assigns the same values as the constructor, so a reset object is equal under Equals
            ' to a newly created one.
            myEnableAuthority = CStr(False)
            myChangeAuthorizePassword = ""
            myPermitPrintLevel = PermitPrintLevel_Deneid
            myPermitChangeLevel = PermitChangeLevel_Type1
            myExtractImage = CStr(False)
        End Sub
    End Class
End Namespace
