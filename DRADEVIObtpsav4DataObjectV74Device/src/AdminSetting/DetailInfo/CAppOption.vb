' Holds six application-option flags as the strings "On" or "Off" and pairs each with a Boolean Is
' property for code that needs a yes or no answer. XmlSerializer writes only the string
' properties, under the class's XmlType namespace. The constructor sets five flags to "On" and
' FileTypeNoLicence to "Off", and any element missing from deserialized XML keeps that default.
' The Is getters read the text case-insensitively, while Equals compares it exactly.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo")> _
    Public Class CAppOption

#Region "Constant"
        ''' <summary>
        ''' These two spellings are the only values the Boolean setters ever write, while the
        ''' getters accept any casing of the "On" text.
        ''' </summary>
        Const FUNC_STAUS_ON As String = "On"
        Const FUNC_STAUS_OFF As String = "Off"
#End Region    '"Constant"

#Region "Member"
        ''' <summary>
        ''' The fields are free text, so serialized input other than "On" or "Off" is kept exactly
        ''' as received, and the Is properties treat such text as False.
        ''' </summary>
        Private myBizhubRA As String
        Private mySearchLdap As String
        Private myFileTypeNoLicence As String
        Private myUbiquitousClient As String
        Private myUbiquitousStorage As String
        Private myUserControlCnt As String
#End Region    '"Member"

#Region "Property"
        ''' <summary>
        ''' The string properties store exactly what they are given, with no check against the two
        ''' constants.
        ''' </summary>
        Public Property BizhubRA() As String
            Get
                Return myBizhubRA
            End Get
            Set(ByVal Value As String)
                myBizhubRA = Value
            End Set
        End Property

        Public Property SearchLdap() As String
            Get
                Return mySearchLdap
            End Get
            Set(ByVal Value As String)
                mySearchLdap = Value
            End Set
        End Property

        Public Property UbiquitousClient() As String
            Get
                Return myUbiquitousClient
            End Get
            Set(ByVal Value As String)
                myUbiquitousClient = Value
            End Set
        End Property

        Public Property UbiquitousStorage() As String
            Get
                Return myUbiquitousStorage
            End Get
            Set(ByVal Value As String)
                myUbiquitousStorage = Value
            End Set
        End Property

        Public Property FileTypeNoLicence() As String
            Get
                Return myFileTypeNoLicence
            End Get
            Set(ByVal Value As String)
                myFileTypeNoLicence = Value
            End Set
        End Property

        Public Property UserControlCnt() As String
            Get
                Return myUserControlCnt
            End Get
            Set(ByVal Value As String)
                myUserControlCnt = Value
            End Set
        End Property
#End Region

#Region "Function"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' 機能回避設定は機能をサポート（利用可）として取り扱う
            Me.BizhubRA = FUNC_STAUS_ON
            Me.SearchLdap = FUNC_STAUS_ON
            ' Only this flag defaults to Off, so a new object reports IsFileTypeNoLicence as False
            ' while the other five Is properties report True.
            Me.FileTypeNoLicence = FUNC_STAUS_OFF
            Me.UbiquitousClient = FUNC_STAUS_ON
            Me.UbiquitousStorage = FUNC_STAUS_ON
            Me.UserControlCnt = FUNC_STAUS_ON
        End Sub
        ''' <summary>
        ''' オブジェクトの複製
        ''' </summary>
        Public Function Copy() As CAppOption
            'メンバを１つずつコピーする
            Dim objCopy As New CAppOption
            ' The first lines here read and write the fields directly, and the later lines go
            ' through the plain properties, which reach the same storage. All six fields are
            ' assigned, so the defaults set by New do not survive into the copy, and Nothing
            ' values are copied as Nothing.
            objCopy.myBizhubRA = Me.myBizhubRA
            objCopy.mySearchLdap = Me.mySearchLdap
            objCopy.myFileTypeNoLicence = Me.myFileTypeNoLicence
            objCopy.mySearchLdap = Me.mySearchLdap
            objCopy.UbiquitousClient = Me.UbiquitousClient
            objCopy.UbiquitousStorage = Me.UbiquitousStorage
            objCopy.UserControlCnt = Me.UserControlCnt
            Return objCopy
        End Function
        ''' <summary>
        ''' オブジェクトの内容を比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAppOption) As Boolean
            ' String.Equals here is ordinal and case-sensitive, so "on" and "On" differ even
            ' though the Is getters report True for both. If one of this object's strings is
            ' Nothing, the call throws a NullReferenceException, and if only the other object's
            ' string is Nothing, the result is False. Passing Nothing for objInfo also throws.
            With objInfo
                'メンバを１つずつ比較する
                If Me.BizhubRA.Equals(.BizhubRA) = False Then Return False
                If Me.SearchLdap.Equals(.SearchLdap) = False Then Return False
                If Me.FileTypeNoLicence.Equals(.FileTypeNoLicence) = False Then Return False
                If Me.UbiquitousClient.Equals(.UbiquitousClient) = False Then Return False
                If Me.UbiquitousStorage.Equals(.UbiquitousStorage) = False Then Return False
                If Me.UserControlCnt.Equals(.UserControlCnt) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region "IsProperty"
        ''' <summary>
        ''' XmlIgnore keeps these Boolean views out of XmlSerializer output and input, so they never
        ''' compete with the string properties they mirror.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportBizhubRA() As Boolean
            Get
                ' Worked cases: Nothing or "" gives False; "on" upper-cases to "ON" and matches,
                ' giving True; "Off" or any other text gives False. ToUpper uses the current
                ' culture.
                If (Me.myBizhubRA Is Nothing OrElse Me.myBizhubRA.Length = 0) Then
                    Return False
                ElseIf (Me.myBizhubRA.ToUpper().Equals(FUNC_STAUS_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes the canonical spelling, so after True is assigned the string
                ' reads exactly "On" and Equals treats it the same as the constructor default.
                If (Value) Then
                    Me.myBizhubRA = FUNC_STAUS_ON
                Else
                    Me.myBizhubRA = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportSearchLdap() As Boolean
            Get
                If (Me.mySearchLdap Is Nothing OrElse Me.mySearchLdap.Length = 0) Then
                    Return False
                ElseIf (Me.mySearchLdap.ToUpper().Equals(FUNC_STAUS_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    Me.mySearchLdap = FUNC_STAUS_ON
                Else
                    Me.mySearchLdap = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsFileTypeNoLicence() As Boolean
            Get
                ' The same mapping as the other Is getters applies, so the Off default from New
                ' gives False here, and assigning True is what turns this flag on.
                If (Me.myFileTypeNoLicence Is Nothing OrElse Me.myFileTypeNoLicence.Length = 0) Then
                    Return False
                ElseIf (Me.myFileTypeNoLicence.ToUpper().Equals(FUNC_STAUS_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    Me.myFileTypeNoLicence = FUNC_STAUS_ON
                Else
                    Me.myFileTypeNoLicence = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUbiquitousClient() As Boolean
            Get
                If (Me.myUbiquitousClient Is Nothing OrElse Me.myUbiquitousClient.Length = 0) Then
                    Return False
                ElseIf (Me.myUbiquitousClient.ToUpper().Equals(FUNC_STAUS_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    Me.myUbiquitousClient = FUNC_STAUS_ON
                Else
                    Me.myUbiquitousClient = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUbiquitousStorage() As Boolean
            Get
                If (Me.myUbiquitousStorage Is Nothing OrElse Me.myUbiquitousStorage.Length = 0) Then
                    Return False
                ElseIf (Me.myUbiquitousStorage.ToUpper().Equals(FUNC_STAUS_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    Me.myUbiquitousStorage = FUNC_STAUS_ON
                Else
                    Me.myUbiquitousStorage = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsUserControlCnt() As Boolean
            Get
                ' The same text-to-Boolean rule applies, so an empty string read from XML gives
                ' False rather than the On default.
                If (Me.myUserControlCnt Is Nothing OrElse Me.myUserControlCnt.Length = 0) Then
                    Return False
                ElseIf (Me.myUserControlCnt.ToUpper().Equals(FUNC_STAUS_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    Me.myUserControlCnt = FUNC_STAUS_ON
                Else
                    Me.myUserControlCnt = FUNC_STAUS_OFF
                End If
            End Set
        End Property
#End Region    '"IsProperty"

    End Class

End Namespace
