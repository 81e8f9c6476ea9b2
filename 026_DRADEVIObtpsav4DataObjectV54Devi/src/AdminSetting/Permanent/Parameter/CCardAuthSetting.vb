' Keeps card-authentication settings as plain properties: an action setting, a primary card type,
' an optional second card type and two nested setting objects. Each read-only Is... property tests
' one of the two card-type strings against one of the public constants. All of them except
' IsMultiple2 carry XmlIgnore, so an XmlSerializer leaves them out. Copy builds a new instance
' member by member and takes the nested objects from their own Copy methods. Equals compares the
' same five members in the same order and stops at the first difference. Every type test is an
' exact, case-sensitive match, so stored text must equal a constant character for character.
Option Explicit On 
Option Strict On

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Card Auth Setting (POPAC only)
    ''' </summary>
    Public Class CCardAuthSetting

        ''' -----------------------------------------------------------------------
        '''  Const
        ''' -----------------------------------------------------------------------        
        Public Const CardTypeFelica As String = "Felica"
        ''' <summary>
        ''' CardType and CardType2 are compared with these values through String.Equals, which is
        ''' ordinal and case-sensitive. Text such as "felica" or "HID" matches none of them, and
        ''' every related Is... property returns False for it.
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
        Public Const CardTypeMultiple As String = "Multiple"
        Public Const CardType_TouchCardCac As String = "TouchCardCac"
        Public Const CardType_TouchCardPiv As String = "TouchCardPiv"
        Public Const CardType_Android As String = "Android"

        ''' <summary>
        ''' These are the intended values for CardActionSetting, but neither the setter nor Equals
        ''' checks against them. Any text is stored, including Nothing, and a Nothing here makes
        ''' Equals throw.
        ''' </summary>
        Public Const CardActionSetting_CardOnly As String = "CardOnly"
        Public Const CardActionSetting_CardWithPassword As String = "CardWithPassword"

        ''' <summary>
        ''' Card Action Setting
        ''' </summary>
        ''' <value>Must be "CardOnly" or "CardWithPassword"</value>
        ''' <returns>Returns "CardOnly" or "CardWithPassword"</returns>
        Private myCardActionSetting As String = ""
        ''' <summary>
        ''' Pass-through property with no validation or normalisation; the constructor sets it to an
        ''' empty string.
        ''' </summary>
        Public Property CardActionSetting() As String
            Get
                Return myCardActionSetting
            End Get
            Set(ByVal value As String)
                myCardActionSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Card Type
        ''' </summary>
        ''' <value>It must be one of the following.
        ''' 1. CardTypeFelica
        ''' 2. CardTypeMifare
        ''' 3. CardTypeHID
        ''' 4. CardTypeMifarePid
        ''' 5. CardTypeLegicPid
        ''' 6 CardTypeSsfc
        ''' </value>
        ''' <returns>Returns one of the following.
        ''' 1. CardTypeFelica
        ''' 2. CardTypeMifare
        ''' 3. CardTypeHID
        ''' 4. CardTypeMifarePid
        ''' 5. CardTypeLegicPid
        ''' 6. CardTypeSsfc
        ''' </returns>
        Private myCardType As String = ""
        ''' <summary>
        ''' CardType feeds every Is... property without a trailing 2, and IsExtraCardType. Besides
        ''' the values listed above, the code here also recognises "FcfGeneral", "FcfCampus",
        ''' "HidIClass", "FelicaPrivate", "Multiple", "TouchCardCac", "TouchCardPiv", "Android" and
        ''' any text starting with "ExtraCardType_". The setter restricts none of this.
        ''' </summary>
        Public Property CardType() As String
            Get
                Return myCardType
            End Get
            Set(ByVal value As String)
                myCardType = value
            End Set
        End Property

		''' <summary>
		''' Card Type 2  
		''' </summary>
		''' <value>Card type 2 value in list.
		''' 1. String.Empty  
		''' 2. "Felica"  
		''' 3. "Hid"  
		''' 4. "Mifare"  
		''' </value>
		''' <returns>Returns "Felica", "Mifare" or "Hid" or String.Empty.</returns>
        Private myCardType2 As String = ""
        ''' <summary>
        ''' CardType2 feeds CanUseCardType2 and each Is...2 property. The empty default means no
        ''' second type, so CanUseCardType2 and every Is...2 check return False for it. The Is...2
        ''' checks accept the same constants as CardType, not only the three listed here.
        ''' </summary>
        Public Property CardType2() As String
            Get
                Return myCardType2
            End Get
            Set(ByVal value As String)
                myCardType2 = value
            End Set
        End Property

        ''' <summary>
        ''' Card Auth Attribute Setting
        ''' </summary>
        Private myCardAuthAttributeSetting As New CCardAuthAttributeSetting
        ''' <summary>
        ''' The setter stores the caller's reference, so later changes to that object show through
        ''' this property. Copy assigns the result of the nested object's own Copy call instead of
        ''' this reference.
        ''' </summary>
        Public Property CardAuthAttributeSetting() As CCardAuthAttributeSetting
            Get
                Return myCardAuthAttributeSetting
            End Get
            Set(ByVal value As CCardAuthAttributeSetting)
                myCardAuthAttributeSetting = value
            End Set
        End Property

        '''<summary>
        ''' [Judge] New item
        '''</summary>
        Private myEnableCardTypeList As CEnableCardTypeList = New CEnableCardTypeList

        '''<summary>
        ''' [Judge] New item
        '''</summary>
        Public Property EnableCardTypeList() As CEnableCardTypeList
            Get
                ' Returns the held list object itself, so edits made through it change this
                ' setting and what Equals compares.
                Return myEnableCardTypeList
            End Get
            Set(ByVal value As CEnableCardTypeList)
                myEnableCardTypeList = value
            End Set
        End Property

        ''' <summary>
        ''' Field initialisers have already run when this body starts. These lines therefore set the
        ''' same empty strings again and replace the two nested objects the initialisers created.
        ''' Afterwards every Is... check, CanUseCardType2 and IsExtraCardType return False.
        ''' </summary>
        Public Sub New()
            Me.CardActionSetting = ""
            Me.CardType = ""
            Me.CardType2 = ""
            myCardAuthAttributeSetting = New CCardAuthAttributeSetting
            myEnableCardTypeList = New CEnableCardTypeList
        End Sub

        ''' <summary>
        ''' Returns a separate instance. The three strings are assigned directly, which is harmless
        ''' because .NET strings are immutable. The two nested objects come from their own Copy
        ''' methods rather than sharing this instance's references. A Nothing nested object makes
        ''' Copy throw NullReferenceException.
        ''' </summary>
        Public Function Copy() As CCardAuthSetting
            Dim objInfo As New CCardAuthSetting
            With objInfo
                .CardActionSetting = Me.CardActionSetting
                .CardType = Me.CardType
                .CardType2 = Me.CardType2
                .CardAuthAttributeSetting = Me.CardAuthAttributeSetting.Copy
                .EnableCardTypeList = Me.EnableCardTypeList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Takes a CCardAuthSetting rather than Object, so it does not override Object.Equals and
        ''' is not what collections or hashing use. Members are compared in declaration order, and
        ''' the first difference returns False. The strings use ordinal String.Equals, so "Hid" and
        ''' "hid" differ. Nothing on objInfo's side gives False, while Nothing on this side, or
        ''' objInfo itself being Nothing, throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCardAuthSetting) As Boolean
            With objInfo
                If Not CardActionSetting.Equals(.CardActionSetting) Then
                    Return False
                End If
                If Not CardType.Equals(.CardType) Then
                    Return False
                End If
                If Not CardType2.Equals(.CardType2) Then
                    Return False
                End If
                ' The nested objects are judged by their own Equals methods, so what counts as
                ' equal for them is decided by those types.
                If Not CardAuthAttributeSetting.Equals(.CardAuthAttributeSetting) Then
                    Return False
                End If
                If Not EnableCardTypeList.Equals(objInfo.EnableCardTypeList) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' IsHid
        ''' </summary>
        ''' <remarks>For compatibility</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsHid() As Boolean
            Get
                ' True only when CardType is exactly "Hid". The guard returns False for Nothing or
                ' empty before String.Equals runs, and the comparison then matches the whole
                ' string. So "Hid" gives True, while "hid" and "HidIClass" give False.
                If Me.myCardType Is Nothing OrElse Me.myCardType.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeHID.Equals(Me.myCardType) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' Returns True for any CardType that begins with "ExtraCardType_", for example
        ''' "ExtraCardType_1". It returns False for Nothing, empty text, "ExtraCardType" without the
        ''' underscore, or "extraCardType_1". StartsWith with a single string uses the current
        ''' culture but stays case-sensitive. Being a Function, it is never part of XML
        ''' serialization.
        ''' </summary>
        Public Function IsExtraCardType() As Boolean
            ' The Nothing test must precede StartsWith, which would throw on Nothing; OrElse skips
            ' the second test in that case.
            If CardType Is Nothing OrElse "".Equals(CardType) = True Then
                Return False
            ElseIf Me.CardType.StartsWith("ExtraCardType_") = False Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' IsHidIClass
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsHidIClass() As Boolean
            Get
                ' Exact test against "HidIClass". Because the whole string must match, "Hid" does
                ' not make this True, and "HidIClass" does not make IsHid True.
                If Me.myCardType Is Nothing OrElse Me.myCardType.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeHidIClass.Equals(Me.myCardType) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsMifarePid
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsMifarePid() As Boolean
            Get
                ' True only for exactly "MifarePid"; the plain "Mifare" value is a different
                ' string and gives False here.
                If Me.myCardType Is Nothing OrElse Me.myCardType.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeMifarePid.Equals(Me.myCardType) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsLegicPid
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsLegicPid() As Boolean
            Get
                ' True only for exactly "LegicPid"; Nothing or empty CardType short-circuits to
                ' False.
                If Me.myCardType Is Nothing OrElse Me.myCardType.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeLegicPid.Equals(Me.myCardType) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsSsfc
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsSsfc() As Boolean
            Get
                ' Exact, case-sensitive test of CardType against "Ssfc".
                If Me.myCardType Is Nothing OrElse Me.myCardType.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeSsfc.Equals(Me.myCardType) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsFcfGeneral
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsFcfGeneral() As Boolean
            Get
                ' True only for "FcfGeneral". Since CardType holds one string, at most one of
                ' IsFcfGeneral and IsFcfCampus is True at a time.
                If Me.myCardType Is Nothing OrElse Me.myCardType.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeFcfGeneral.Equals(Me.myCardType) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsFcfCampus
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsFcfCampus() As Boolean
            Get
                ' Exact test of CardType against "FcfCampus", same pattern as IsFcfGeneral.
                If Me.myCardType Is Nothing OrElse Me.myCardType.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeFcfCampus.Equals(Me.myCardType) Then
                    Return True
                End If

                Return False
            End Get
        End Property


		''' <summary>
		''' CanUseCardType2
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property CanUseCardType2() As Boolean
			Get
				' True whenever CardType2 holds any non-empty text, whether or not it matches a
				' constant. "Felica", "xyz" and even a single space give True, while "" and
				' Nothing give False. It ignores CardType, so it can be True while CardType is
				' empty.
				If Me.myCardType2 Is Nothing Then
					Return False
				End If
				If Me.myCardType2.Length = 0 Then
					Return False
				End If
				Return True
			End Get
		End Property

        ''' <summary>
        ''' IsFelicaPrivate
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsFelicaPrivate() As Boolean
            Get
                ' Exact test of CardType against "FelicaPrivate"; a CardType of "Felica" gives
                ' False here.
                If Me.myCardType Is Nothing OrElse Me.myCardType.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeFelicaPrivate.Equals(Me.myCardType) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsFelica2
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsFelica2() As Boolean
            Get
                ' Tests CardType2, not CardType, and is True only when the second type is exactly
                ' "Felica". A CardType2 of "FelicaPrivate" gives False here and True in
                ' IsFelicaPrivate2, since the whole string must match.
                If Me.myCardType2 Is Nothing OrElse Me.myCardType2.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeFelica.Equals(Me.myCardType2) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsMifare2
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsMifare2() As Boolean
            Get
                ' Exact test of CardType2 against "Mifare"; "MifarePid" there gives False.
                If Me.myCardType2 Is Nothing OrElse Me.myCardType2.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeMifare.Equals(Me.myCardType2) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsHid2
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsHid2() As Boolean
            Get
                ' Exact test of CardType2 against "Hid". It is independent of CardType, so IsHid
                ' and IsHid2 can both be True.
                If Me.myCardType2 Is Nothing OrElse Me.myCardType2.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeHID.Equals(Me.myCardType2) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsHidIClass2
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsHidIClass2() As Boolean
            Get
                ' Exact, case-sensitive test of CardType2 against "HidIClass".
                If Me.myCardType2 Is Nothing OrElse Me.myCardType2.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeHidIClass.Equals(Me.myCardType2) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsMultiple
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsMultiple() As Boolean
            Get
                ' Exact test of CardType against "Multiple". IsMultiple2 makes the same test on
                ' CardType2, and both can be True at once.
                If Me.myCardType Is Nothing OrElse Me.myCardType.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeMultiple.Equals(Me.myCardType) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsMultiple2
        ''' </summary>
        Public ReadOnly Property IsMultiple2() As Boolean
            Get
                ' Same pattern as the other Is...2 checks, but without XmlIgnore. As a read-only
                ' property it is still not written by XmlSerializer.
                If Me.myCardType2 Is Nothing OrElse Me.myCardType2.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeMultiple.Equals(Me.myCardType2) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsMifarePid2
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsMifarePid2() As Boolean
            Get
                ' Exact, case-sensitive test of CardType2 against "MifarePid".
                If Me.myCardType2 Is Nothing OrElse Me.myCardType2.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeMifarePid.Equals(Me.myCardType2) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsLegicPid2
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsLegicPid2() As Boolean
            Get
                ' Exact, case-sensitive test of CardType2 against "LegicPid".
                If Me.myCardType2 Is Nothing OrElse Me.myCardType2.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeLegicPid.Equals(Me.myCardType2) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsSsfc2
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsSsfc2() As Boolean
            Get
                ' Exact, case-sensitive test of CardType2 against "Ssfc".
                If Me.myCardType2 Is Nothing OrElse Me.myCardType2.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeSsfc.Equals(Me.myCardType2) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsFcfGeneral2
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsFcfGeneral2() As Boolean
            Get
                ' Exact test of CardType2 against "FcfGeneral"; "FcfCampus" there gives False.
                If Me.myCardType2 Is Nothing OrElse Me.myCardType2.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeFcfGeneral.Equals(Me.myCardType2) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsFcfCampus2
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsFcfCampus2() As Boolean
            Get
                ' Exact, case-sensitive test of CardType2 against "FcfCampus".
                If Me.myCardType2 Is Nothing OrElse Me.myCardType2.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeFcfCampus.Equals(Me.myCardType2) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsFelicaPrivate2
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsFelicaPrivate2() As Boolean
            Get
                ' Exact test of CardType2 against "FelicaPrivate"; "Felica" there gives False.
                If Me.myCardType2 Is Nothing OrElse Me.myCardType2.Length = 0 Then
                    Return False
                End If

                If Me.CardTypeFelicaPrivate.Equals(Me.myCardType2) Then
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsTouchCardCac
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTouchCardCac() As Boolean
            Get
                ' String.IsNullOrEmpty gives the same Nothing-or-empty guard that other properties
                ' write out by hand. The result is True only for exactly "TouchCardCac".
                If String.IsNullOrEmpty(myCardType) Then
                    Return False
                End If
                If CardType_TouchCardCac.Equals(myCardType) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsTouchCardCac2
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTouchCardCac2() As Boolean
            Get
                ' Same test as IsTouchCardCac, applied to CardType2.
                If String.IsNullOrEmpty(myCardType2) Then
                    Return False
                End If
                If CardType_TouchCardCac.Equals(myCardType2) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsTouchCardPiv
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTouchCardPiv() As Boolean
            Get
                ' Exact test of CardType against "TouchCardPiv" after the IsNullOrEmpty guard.
                If String.IsNullOrEmpty(myCardType) Then
                    Return False
                End If
                If CardType_TouchCardPiv.Equals(myCardType) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsTouchCardPiv2
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTouchCardPiv2() As Boolean
            Get
                ' Exact test of CardType2 against "TouchCardPiv" after the IsNullOrEmpty guard.
                If String.IsNullOrEmpty(myCardType2) Then
                    Return False
                End If
                If CardType_TouchCardPiv.Equals(myCardType2) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsAndroid
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsAndroid() As Boolean
            Get
                ' Exact test of CardType against "Android"; Nothing or empty returns False first.
                If Me.myCardType Is Nothing OrElse Me.myCardType.Length = 0 Then
                    Return False
                End If
                If CardType_Android.Equals(myCardType) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' IsAndroid2
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsAndroid2() As Boolean
            Get
                ' Exact test of CardType2 against "Android"; Nothing or empty returns False first.
                If Me.myCardType2 Is Nothing OrElse Me.myCardType2.Length = 0 Then
                    Return False
                End If
                If CardType_Android.Equals(myCardType2) Then
                    Return True
                End If
                Return False
            End Get
        End Property

    End Class
End Namespace
