Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Class for Card Authentication Setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCardAuthSetting
        ''' <summary>
        ''' All five members are saved to XML. The Is... and CanUseCardType2 checks are derived from
        ''' the two card type strings and are not saved.
        ''' </summary>
        Private myCardActionSetting As String = ""
        Private myCardType As String = ""
        Private myCardType2 As String = ""
        ''' <summary>
        ''' Nested settings start as new instances. Copy and Equals call methods on both, so neither
        ''' may be set to Nothing.
        ''' </summary>
        Private myCardAuthAttributeSetting As New CCardAuthAttributeSetting
        Private myEnableCardTypeList As New CEnableCardTypeList


        ' Card Type
        Public Const CardTypeFelica As String = "Felica"
        ''' <summary>
        ''' These card type values are matched with ordinal, case-sensitive String.Equals. CardType
        ''' and CardType2 must hold this exact spelling (for example "Hid", not "HID") for an Is...
        ''' check to return True.
        ''' </summary>
        Public Const CardTypeMifare As String = "Mifare"
        Public Const CardTypeHID As String = "Hid"
        Public Const CardTypeMifarePid As String = "MifarePid"
        Public Const CardTypeLegicPid As String = "LegicPid"
        Public Const CardTypeSsfc As String = "Ssfc"
        Public Const CardTypeFcfGeneral As String = "FcfGeneral"
        Public Const CardTypeFcfCampus As String = "FcfCampus"
        Public Const CardTypeHidIClass As String = "HidIClass"
        Public Const CardTypeFelicaPrivate As String = "FelicaPrivate"

        ''' <summary>
        ''' CardActionSetting accepts any string. These two constants are the documented values, but
        ''' nothing in this class checks a value against them.
        ''' </summary>
        Public Const CardActionSetting_CardOnly As String = "CardOnly"
        Public Const CardActionSetting_CardWithPassword As String = "CardWithPassword"


        ''' <summary>Gets or sets Card Action Setting</summary>
        ''' <value>possible value is any of following<br/>
        ''' CardOnly | CardWithPassword</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardActionSetting() As String
            Get
                Return myCardActionSetting
            End Get
            Set(ByVal Value As String)
                myCardActionSetting = Value
            End Set
        End Property

        ''' <summary>Gets or sets Card Type</summary>
        ''' <value>possible value is any of following<br/>
        ''' Felica | Mifare | MifarePid | LegicPid | Hid | Ssfc | FcfGeneral | FcfCampus |<br/>
        ''' ExtraCardType_XXX</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property CardType() As String
            Get
                Return myCardType
            End Get
            Set(ByVal Value As String)
                myCardType = Value
            End Set
        End Property

        ''' <summary>Gets or sets CardType2 value.</summary>
        ''' <value>possible value is any of following<br/>
        ''' Felica | Mifare | MifarePid | LegicPid | Hid | Ssfc | FcfGeneral | FcfCampus |<br/>
        ''' ExtraCardType_XXX</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property CardType2() As String
            Get
                Return myCardType2
            End Get
            Set(ByVal Value As String)
                myCardType2 = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the reference as given. Copy is where a separate nested instance is
        ''' made.
        ''' </summary>
        Public Property CardAuthAttributeSetting() As CCardAuthAttributeSetting
            Get
                Return myCardAuthAttributeSetting
            End Get
            Set(ByVal Value As CCardAuthAttributeSetting)
                myCardAuthAttributeSetting = Value
            End Set
        End Property

        Public Property EnableCardTypeList() As CEnableCardTypeList
            Get
                Return myEnableCardTypeList
            End Get
            Set(ByVal Value As CEnableCardTypeList)
                myEnableCardTypeList = Value
            End Set
        End Property

        ''' <summary>
        ''' Deep copy of CCardAuthSetting
        ''' </summary>
        ''' <returns>Copied CCardAuthSetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCardAuthSetting
            ' Strings are assigned directly because .NET strings cannot be changed in place. The
            ' two nested objects go through their own Copy rather than being shared by reference.
            Dim objTmp As New CCardAuthSetting()
            With objTmp
                .CardActionSetting = CardActionSetting
                .CardType = CardType
                .CardType2 = CardType2
                .CardAuthAttributeSetting = CardAuthAttributeSetting.Copy()
                .EnableCardTypeList = EnableCardTypeList.Copy()
            End With
            Return objTmp
        End Function

        ''' <summary>
        ''' Compare the property with specified object's.
        ''' </summary>
        ''' <param name="objInfo">Specified object to be compared</param>
        ''' <returns>If all property values are equal, returns True. Otherwise, returns False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCardAuthSetting) As Boolean
            ' This overloads Object.Equals rather than overriding it. A call through an
            ' Object-typed reference still compares references, and GetHashCode is unchanged.
            ' objInfo must not be Nothing. A Nothing string on this side throws, while a Nothing
            ' string on the other side just yields False.
            With objInfo
                ' Comparison is ordinal and case-sensitive, so "cardonly" and "CardOnly" differ.
                If Me.CardActionSetting.Equals(.CardActionSetting) = False Then
                    Return False
                End If
                If Me.CardType.Equals(.CardType) = False Then
                    Return False
                End If
                If Me.CardType2.Equals(.CardType2) = False Then
                    Return False
                End If
                If Me.CardAuthAttributeSetting.Equals(.CardAuthAttributeSetting) = False Then
                    Return False
                End If
                If Me.EnableCardTypeList.Equals(.EnableCardTypeList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>Gets whether the card type is HID or not.</summary>
        ''' <value>IsHid=True if card is HID, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsHid() As Boolean
            Get
                ' Nothing and "" both read as not HID. The same guard opens every Is... check on
                ' CardType, so an unset type never matches any constant.
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False

                ElseIf CardTypeHID.Equals(myCardType) Then
                    Return True

                Else
                    Return False

                End If
            End Get
        End Property

        ''' <summary>Check for extra card type</summary>
        ''' <returns>If it's extra card type, return True. Otherwise, return False.</returns>
        ''' <remarks>check if the card type strings starts with ExtraCardType_</remarks>
        Public Function IsExtraCardType() As Boolean
            ' StartsWith without a comparison argument uses the current culture and is
            ' case-sensitive. "ExtraCardType_01" and the bare prefix "ExtraCardType_" both return
            ' True, while "extracardtype_01" returns False.
            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then
                Return False
            ElseIf Me.CardType.StartsWith("ExtraCardType_") = False Then
                Return False
            End If

            Return True
        End Function


        ''' <summary>Gets whether the card type is HidIClass or not.</summary>
        ''' <value>IsHidIClass=True if card is HidIClass, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsHidIClass() As Boolean
            Get
                ' Only the exact value "HidIClass" matches. IsHid does not match it, because every
                ' check compares the whole string, not a prefix.
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False

                ElseIf CardTypeHidIClass.Equals(myCardType) Then
                    Return True

                Else
                    Return False

                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type is MifarePid or not.</summary>
        ''' <value>IsMifarePid=True if card is MifarePid, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsMifarePid() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False

                ElseIf CardTypeMifarePid.Equals(myCardType) Then
                    Return True

                Else
                    Return False

                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type is LegicPid or not.</summary>
        ''' <value>IsLegicPid=True if card is LegicPid, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsLegicPid() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False

                ElseIf CardTypeLegicPid.Equals(myCardType) Then
                    Return True

                Else
                    Return False

                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type is Ssfc or not.</summary>
        ''' <value>IsSsfc=True if card is Ssfc, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsSsfc() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False

                ElseIf CardTypeSsfc.Equals(myCardType) Then
                    Return True

                Else
                    Return False

                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type is General of FCF or not.</summary>
        ''' <value>IsFcfGeneral=True if card is General of FCF, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsFcfGeneral() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False

                ElseIf CardTypeFcfGeneral.Equals(myCardType) Then
                    Return True

                Else
                    Return False

                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type is Campus of FCF or not.</summary>
        ''' <value>IsFcfCampus=True if card is Campus of FCF, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsFcfCampus() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False

                ElseIf CardTypeFcfCampus.Equals(myCardType) Then
                    Return True

                Else
                    Return False

                End If
            End Get
        End Property

        ''' <summary>Gets whether CardType2 is contained or not.</summary>
        ''' <value>CanUseCardType2=True if CardType2 is contained, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property CanUseCardType2() As Boolean
            Get
                ' Any non-empty CardType2 counts, including a value outside the listed constants.
                ' The content itself is not checked here.
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type is FelicaPrivate or not.</summary>
        ''' <value>IsFelicaPrivate=True if card is FelicaPrivate, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsFelicaPrivate() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False

                ElseIf CardTypeFelicaPrivate.Equals(myCardType) Then
                    Return True

                Else
                    Return False

                End If
            End Get
        End Property


        ''' <summary>Gets whether the card type is Felica or not.</summary>
        ''' <value>IsFelica2=True if card is Felica, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsFelica2() As Boolean
            Get
                ' From here on the ...2 checks read CardType2 instead of CardType, with the same
                ' Nothing/empty guard. There is no IsFelica or IsMifare check on CardType in this
                ' class.
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                ElseIf CardTypeFelica.Equals(myCardType2) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type is Mifare or not.</summary>
        ''' <value>IsMifare2=True if card is Mifare, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsMifare2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                ElseIf CardTypeMifare.Equals(myCardType2) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type is HID or not.</summary>
        ''' <value>IsHid2=True if card is HID, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsHid2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                ElseIf CardTypeHID.Equals(myCardType2) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type2 is HID iClass or not.</summary>
        ''' <value>IsHidIClass2=True if card type is HID iClass, otherwise False.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsHidIClass2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                ElseIf CardTypeHidIClass.Equals(myCardType2) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type2 is MifarePid or not.</summary>
        ''' <value>IsMifarePid2=True if card type is Mifare PID, otherwise False.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsMifarePid2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                ElseIf CardTypeMifarePid.Equals(myCardType2) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type2 is LegicPid or not.</summary>
        ''' <value>IsLegicPid2=True if card is LegicPid, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsLegicPid2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                ElseIf CardTypeLegicPid.Equals(myCardType2) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type2 is Ssfc or not.</summary>
        ''' <value>IsSsfc2=True if card is Ssfc, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsSsfc2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                ElseIf CardTypeSsfc.Equals(myCardType2) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type2 is General of FCF or not.</summary>
        ''' <value>IsFcfGeneral2=True if card is General of FCF, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsFcfGeneral2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                ElseIf CardTypeFcfGeneral.Equals(myCardType2) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>Gets whether the card type2 is Campus of FCF or not.</summary>
        ''' <value>IsFcfCampus2=True if card is Campus of FCF, otherwise False</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsFcfCampus2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                ElseIf CardTypeFcfCampus.Equals(myCardType2) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>
        ''' Gets whether the card type2 is FelicaPrivate or not.
        ''' </summary>
        ''' <value>IsFelicaPrivate2=True if card type is FelicaPrivate, otherwise False.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property IsFelicaPrivate2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                ElseIf CardTypeFelicaPrivate.Equals(myCardType2) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

    End Class
End Namespace
