' Holds six application feature flags of a device as strings that XmlSerializer reads and writes,
' each meant to be "On" or "Off". The constructor switches five flags on and one off, Copy
' duplicates the strings into a new instance, and Equals compares them exactly. Each flag also has
' an XmlIgnore Boolean property that converts between the string and True or False over the same
' backing field. That Boolean view treats any casing of "On" as True and anything else, including
' Nothing or empty, as False.
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' The XmlType namespace makes XmlSerializer qualify this type with that namespace string, so
    ''' XML produced or consumed elsewhere has to carry the same namespace to map onto this class.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV67.Device.AdminSetting.DetailInfo")> _
    Public Class CAppOption

        ''' <summary>
        ''' The String properties are the serialized form. Setting them directly accepts any text,
        ''' and only a case-insensitive match of "On" later reads as True through the matching Is
        ''' property.
        ''' </summary>
        Public Property BizhubRA() As String
            Set(ByVal value As String)
                myBizhubRA = value
            End Set
            Get
                Return myBizhubRA
            End Get
        End Property

        Public Property SearchLdap() As String
            Set(ByVal value As String)
                mySearchLdap = value
            End Set
            Get
                Return mySearchLdap
            End Get
        End Property

        Public Property UbiquitousClient() As String
            Set(ByVal value As String)
                myUbiquitousClient = value
            End Set
            Get
                Return myUbiquitousClient
            End Get
        End Property

        Public Property UbiquitousStorage() As String
            Set(ByVal value As String)
                myUbiquitousStorage = value
            End Set
            Get
                Return myUbiquitousStorage
            End Get
        End Property

        Public Property FileTypeNoLicence() As String
            Set(ByVal value As String)
                myFileTypeNoLicence = value
            End Set
            Get
                Return myFileTypeNoLicence
            End Get
        End Property

        Public Property UserControlCnt() As String
            Set(ByVal value As String)
                myUserControlCnt = value
            End Set
            Get
                Return myUserControlCnt
            End Get
        End Property

        Private myBizhubRA As String
        Private mySearchLdap As String
        Private myFileTypeNoLicence As String
        Private myUbiquitousClient As String
        Private myUbiquitousStorage As String
        Private myUserControlCnt As String

        ''' <summary>AppOptionタグ（On）</summary>
        Private Const FUNC_STAUS_ON As String = "On"

        ''' <summary>AppOptionタグ（Off）</summary>
        Private Const FUNC_STAUS_OFF As String = "Off"


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' These defaults apply to every new instance, including those XmlSerializer creates
            ' and the one inside Copy. A flag absent from the XML therefore keeps its default:
            ' FileTypeNoLicence starts as "Off" and the others as "On".
            BizhubRA = FUNC_STAUS_ON
            SearchLdap = FUNC_STAUS_ON
            FileTypeNoLicence = FUNC_STAUS_OFF
            UbiquitousClient = FUNC_STAUS_ON
            UbiquitousStorage = FUNC_STAUS_ON
            UserControlCnt = FUNC_STAUS_ON
        End Sub

        ''' <summary>
        ''' コピー用メソッド
        ''' </summary>
        ''' <returns>複製クラス</returns>
        ''' <remarks>複製クラス</remarks>
        Public Function Copy() As CAppOption

            ' Constructing retVal first fills in the defaults, and the lines below overwrite them.
            ' A source value of Nothing therefore replaces the default with Nothing instead of
            ' leaving "On".
            Dim retVal As New CAppOption

            With retVal
                ' retVal's private fields are reachable because this code is inside the same
                ' class. Writing a field or its property has the same effect here, since the
                ' setters only store the value.
                .myBizhubRA = myBizhubRA
                .mySearchLdap = mySearchLdap
                .myFileTypeNoLicence = myFileTypeNoLicence
                .mySearchLdap = mySearchLdap
                .UbiquitousClient = UbiquitousClient
                .UbiquitousStorage = UbiquitousStorage
                .UserControlCnt = UserControlCnt
            End With

            Return retVal

        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <returns>True:同値 False:異値</returns>
        ''' <remarks>テストデータと期待値の比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As CAppOption) As Boolean

            With objInfo
                ' String.Equals is case-sensitive, so "on" and "On" count as different here even
                ' though both read as True through the Is properties. If this object's value is
                ' Nothing the call throws, while Nothing on the other side just yields False.
                If Not (Me.BizhubRA.Equals(.BizhubRA)) Then Return False

                If Not (Me.SearchLdap.Equals(.SearchLdap)) Then Return False

                If Not (Me.FileTypeNoLicence.Equals(.FileTypeNoLicence)) Then Return False

                If Not (Me.UbiquitousClient.Equals(.UbiquitousClient)) Then Return False

                If Not (Me.UbiquitousStorage.Equals(.UbiquitousStorage)) Then Return False

                If Not (Me.UserControlCnt.Equals(.UserControlCnt)) Then Return False

            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the serialized form. It reads and writes the
        ''' same field as BizhubRA, so setting it rewrites that string to exactly "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportBizhubRA() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myBizhubRA = FUNC_STAUS_ON
                Else
                    myBizhubRA = FUNC_STAUS_OFF
                End If
            End Set
            Get
                ' The Nothing-or-empty test runs first so ToUpper is never called on Nothing. For
                ' example, "on" or "ON" gives True, while "Off", "1" or "true" gives False.
                If myBizhubRA Is Nothing OrElse myBizhubRA.Length = 0 Then Return False
                If myBizhubRA.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public Property IsSupportSearchLdap() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    mySearchLdap = FUNC_STAUS_ON
                Else
                    mySearchLdap = FUNC_STAUS_OFF
                End If
            End Set
            Get
                If mySearchLdap Is Nothing OrElse mySearchLdap.Length = 0 Then Return False
                If mySearchLdap.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Unlike the other flags, this one starts as "Off" in the constructor, so a new instance
        ''' reads False here until it is set.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFileTypeNoLicence() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myFileTypeNoLicence = FUNC_STAUS_ON
                Else
                    myFileTypeNoLicence = FUNC_STAUS_OFF
                End If
            End Set
            Get
                If myFileTypeNoLicence Is Nothing OrElse myFileTypeNoLicence.Length = 0 Then Return False
                If myFileTypeNoLicence.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public Property IsSupportUbiquitousClient() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myUbiquitousClient = FUNC_STAUS_ON
                Else
                    myUbiquitousClient = FUNC_STAUS_OFF
                End If
            End Set
            Get
                If myUbiquitousClient Is Nothing OrElse myUbiquitousClient.Length = 0 Then Return False
                If myUbiquitousClient.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public Property IsSupportUbiquitousStorage() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myUbiquitousStorage = FUNC_STAUS_ON
                Else
                    myUbiquitousStorage = FUNC_STAUS_OFF
                End If
            End Set
            Get
                If myUbiquitousStorage Is Nothing OrElse myUbiquitousStorage.Length = 0 Then Return False
                If myUbiquitousStorage.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public Property IsUserControlCnt() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myUserControlCnt = FUNC_STAUS_ON
                Else
                    myUserControlCnt = FUNC_STAUS_OFF
                End If
            End Set
            Get
                ' As with the other Is properties, any casing of "On" written through the
                ' UserControlCnt string property reads True, and every other value reads False.
                If myUserControlCnt Is Nothing OrElse myUserControlCnt.Length = 0 Then Return False
                If myUserControlCnt.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then Return True
                Return False
            End Get
        End Property

    End Class

End Namespace
