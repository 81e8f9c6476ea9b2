' Holds six option switches as "On"/"Off" strings, with all but FileTypeNoLicence defaulting to
' "On". The string properties are what XmlSerializer writes and reads. Each Is… property is marked
' XmlIgnore and gives a Boolean view of the same field: reading treats only a case-insensitive
' "On" as True, and writing stores exactly "On" or "Off". Copy makes a new object carrying the
' same six strings. Equals compares the six strings in turn, stopping at the first difference.
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' XmlType places this type in the given XML namespace when XmlSerializer writes or reads it.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.DetailInfo")> _
    Public Class CAppOption
#Region "Field"
        ''' <summary>
        ''' The six fields keep raw text, so any string read from XML or set through the string
        ''' properties is kept as is; only the Is… properties interpret it.
        ''' </summary>
        Private myBizhubRA As String
        Private mySearchLdap As String
        Private myFileTypeNoLicence As String
        Private myUbiquitousClient As String
        Private myUbiquitousStorage As String
        Private myUserControlCnt As String
#End Region

#Region "Constant"
        ''' <summary>
        ''' The Is… setters write these exact spellings, while their getters compare after ToUpper,
        ''' so stored text "on" or "ON" also reads as on.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"

#End Region

#Region "Property"
        ''' <summary>
        ''' Accepts any string, including Nothing, without checking it against On or Off.
        ''' </summary>
        Public Property BizhubRA() As String
            Get
                Return Me.myBizhubRA
            End Get
            Set(ByVal value As String)
                myBizhubRA = value
            End Set
        End Property

        Public Property SearchLdap() As String
            Get
                Return Me.mySearchLdap
            End Get
            Set(ByVal value As String)
                mySearchLdap = value
            End Set
        End Property

        Public Property UbiquitousClient() As String
            Get
                Return Me.myUbiquitousClient
            End Get
            Set(ByVal value As String)
                myUbiquitousClient = value
            End Set
        End Property

        Public Property UbiquitousStorage() As String
            Get
                Return Me.myUbiquitousStorage
            End Get
            Set(ByVal value As String)
                myUbiquitousStorage = value
            End Set
        End Property

        Public Property FileTypeNoLicence() As String
            Get
                Return Me.myFileTypeNoLicence
            End Get
            Set(ByVal value As String)
                myFileTypeNoLicence = value
            End Set
        End Property

        Public Property UserControlCnt() As String
            Get
                Return Me.myUserControlCnt
            End Get
            Set(ByVal value As String)
                myUserControlCnt = value
            End Set
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Defaults go through the string properties. FileTypeNoLicence starts as "Off" and the
        ''' other five as "On", so on a new object IsFileTypeNoLicence is False and the other five
        ''' Is… properties are True.
        ''' </summary>
        Public Sub New()
            Me.BizhubRA = FUNC_STAUS_ON
            Me.SearchLdap = FUNC_STAUS_ON
            Me.FileTypeNoLicence = FUNC_STAUS_OFF
            Me.UbiquitousClient = FUNC_STAUS_ON
            Me.UbiquitousStorage = FUNC_STAUS_ON
            Me.UserControlCnt = FUNC_STAUS_ON

        End Sub

#End Region

#Region "Method"
        ''' <summary>
        ''' Create class with plural same value, and return as return value.
        ''' </summary>
        ''' <returns>CAppOption class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAppOption
            ' New sets the defaults first; each one is then overwritten below by this object's
            ' value.
            Dim aCAppOption As New CAppOption()
            With aCAppOption
                ' Private fields of another instance of the same class are reachable here, so
                ' these lines set the copy's fields directly, bypassing the property setters.
                .myBizhubRA = Me.myBizhubRA
                .mySearchLdap = Me.mySearchLdap
                .myFileTypeNoLicence = Me.myFileTypeNoLicence
                .mySearchLdap = Me.mySearchLdap
                ' The last three go through the properties, which only store the value, so the
                ' effect is the same as setting the fields.
                .UbiquitousClient = Me.UbiquitousClient
                .UbiquitousStorage = Me.UbiquitousStorage
                .UserControlCnt = Me.UserControlCnt
            End With
            Return aCAppOption
        End Function

        ''' <summary>
        ''' compare from above structure.
        ''' </summary>
        ''' <param name="objInfo">argument.For CAppOption structure.</param>
        ''' <returns>equal is true,notequal is false.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAppOption) As Boolean
            ' objInfo must not be Nothing, and a Nothing string on this side throws at its check.
            ' String.Equals is ordinal and case-sensitive, so "On" and "on" count as different
            ' here even though the Is… getters read both as True.
            With objInfo
                If Me.BizhubRA.Equals(.BizhubRA) = False Then
                    Return False
                End If
                If Me.SearchLdap.Equals(.SearchLdap) = False Then
                    Return False
                End If
                If Me.FileTypeNoLicence.Equals(.FileTypeNoLicence) = False Then
                    Return False
                End If
                If Me.UbiquitousClient.Equals(.UbiquitousClient) = False Then
                    Return False
                End If
                If Me.UbiquitousStorage.Equals(.UbiquitousStorage) = False Then
                    Return False
                End If
                If Me.UserControlCnt.Equals(.UserControlCnt) = False Then
                    Return False
                End If
            End With
            ' Reached only when all six strings matched exactly.
            Return True
        End Function

#End Region

#Region "UserMethod"
        ''' <summary>
        ''' According Property[BizhubRA]-Value,to return True or False,determined Property[IsSupportBizhubRA]-Value
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportBizhubRA() As Boolean
            Get
                ' Nothing and the empty string both read as False, and returning early keeps
                ' ToUpper from being called on Nothing.
                If myBizhubRA Is Nothing OrElse myBizhubRA.Length = 0 Then
                    Return False
                End If
                ' Upper-casing both sides makes the test case-insensitive: "on" becomes "ON" and
                ' matches, giving True, while "Off", "1" or "yes" fall through to False.
                If Me.myBizhubRA.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Writing True stores "On" and False stores "Off", replacing whatever text was
                ' there, so after a set the field always holds one of the two constants.
                If Value Then
                    Me.myBizhubRA = FUNC_STAUS_ON
                Else
                    Me.myBizhubRA = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' According Property[SearchLdap]-Value,to return True or False,determined Property[IsSupportSearchLdap]-Value
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportSearchLdap() As Boolean
            Get
                If mySearchLdap Is Nothing OrElse mySearchLdap.Length = 0 Then
                    Return False
                End If
                If Me.mySearchLdap.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.mySearchLdap = FUNC_STAUS_ON
                Else
                    Me.mySearchLdap = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' According Property[FileTypeNoLicence]-Value,to return True or False,determined Property[IsFileTypeNoLicence]-Value
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFileTypeNoLicence() As Boolean
            Get
                ' A new object holds "Off" here, so this getter returns False until the value
                ' becomes some casing of "On".
                If myFileTypeNoLicence Is Nothing OrElse myFileTypeNoLicence.Length = 0 Then
                    Return False
                End If
                If Me.myFileTypeNoLicence.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myFileTypeNoLicence = FUNC_STAUS_ON
                Else
                    Me.myFileTypeNoLicence = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' According Property[UbiquitousClient]-Value,to return True or False,determined Property[IsSupportUbiquitousClient]-Value
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUbiquitousClient() As Boolean
            Get
                If myUbiquitousClient Is Nothing OrElse myUbiquitousClient.Length = 0 Then
                    Return False
                End If
                If Me.myUbiquitousClient.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myUbiquitousClient = FUNC_STAUS_ON
                Else
                    Me.myUbiquitousClient = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' According Property[UbiquitousStorage]-Value,to return True or False,determined Property[IsSupportUbiquitousStorage]-Value
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUbiquitousStorage() As Boolean
            Get
                If myUbiquitousStorage Is Nothing OrElse myUbiquitousStorage.Length = 0 Then
                    Return False
                End If
                If Me.myUbiquitousStorage.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myUbiquitousStorage = FUNC_STAUS_ON
                Else
                    Me.myUbiquitousStorage = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' According Property[UserControlCnt]-Value,to return True or False,determined Property[IsUserControlCnt]-Value
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUserControlCnt() As Boolean
            Get
                ' Same rule as the other getters: Nothing, empty, or any text other than a
                ' case-insensitive "On" gives False.
                If myUserControlCnt Is Nothing OrElse myUserControlCnt.Length = 0 Then
                    Return False
                End If
                If Me.myUserControlCnt.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myUserControlCnt = FUNC_STAUS_ON
                Else
                    Me.myUserControlCnt = FUNC_STAUS_OFF
                End If
            End Set
        End Property

#End Region
    End Class
End Namespace
