' Carries six application option flags as strings, each meant to hold "On" or "Off", together with
' Boolean views of the same values. The string properties are what XML serialization writes, while
' the Boolean Is* properties are marked XmlIgnore and only translate to and from those strings.
' The constructor sets every flag to On except FileTypeNoLicence, which starts Off. XmlSerializer
' runs this constructor before applying the XML, so flags missing from the input keep those
' defaults. Copy and Equals work on the string form, so Equals is case-sensitive even though the
' Boolean getters are not.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' Fixes the XML namespace the serializer associates with this type, so changing it alters how
    ''' existing serialized data is matched.
    ''' </summary>
    <XmlType([Namespace]:="DataObjectV69.Device.AdminSetting.DetailInfo")> _
    Public Class CAppOption

        '************************************************************************************************************************
        ' Member Variable
        '************************************************************************************************************************
        Private myBizhubRA As String 'Modify No.769 for #4138
        ''' <summary>
        ''' The Boolean setters and the constructor only ever store "On" or "Off", but a direct
        ''' string set or deserialization can leave any text, Nothing included, in these fields.
        ''' </summary>
        Private mySearchLdap As String  'Modify No.424 for #2794
        Private myFileTypeNoLicence As String 'Add No.756
        Private myUbiquitousClient As String 'Add No.908
        Private myUbiquitousStorage As String 'Add No.908
        Private myUserControlCnt As String                             'Add No.1110

        '************************************************************************************************************************
        ' Property
        '************************************************************************************************************************
        'Add No.769 start
        Public Property BizhubRA() As String
            Get
                Return myBizhubRA
            End Get
            Set(ByVal value As String)
                ' Stores the text unchanged; anything other than a case-insensitive "On" later
                ' reads as False through IsSupportBizhubRA.
                myBizhubRA = value
            End Set
        End Property
        'Add No.769 end

        'Add No.424 start
        Public Property SearchLdap() As String
            Get
                Return mySearchLdap
            End Get
            Set(ByVal value As String)
                mySearchLdap = value
            End Set
        End Property
        'Add No.424 end

        'Add No.908 start
        Public Property UbiquitousClient() As String
            Get
                Return myUbiquitousClient
            End Get
            Set(ByVal value As String)
                myUbiquitousClient = value
            End Set
        End Property
        Public Property UbiquitousStorage() As String
            Get
                Return myUbiquitousStorage
            End Get
            Set(ByVal value As String)
                myUbiquitousStorage = value
            End Set
        End Property
        'Add No.908 end

        'Add No.756 start
        Public Property FileTypeNoLicence() As String
            Get
                Return myFileTypeNoLicence
            End Get
            Set(ByVal value As String)
                myFileTypeNoLicence = value
            End Set
        End Property
        'Add No.756 end

        'Add No.1110 start
        Public Property UserControlCnt() As String
            Get
                Return myUserControlCnt
            End Get
            Set(ByVal value As String)
                myUserControlCnt = value
            End Set
        End Property
        'Add No.1110 end

        '************************************************************************************************************************
        ' Constracture
        '************************************************************************************************************************
        Public Sub New()
            BizhubRA = FUNC_STAUS_ON     'Add No.769
            SearchLdap = FUNC_STAUS_ON   'Add No.424
            ' This is the only flag that defaults to Off, so a new object reports
            ' IsFileTypeNoLicence as False while every other Boolean view reads True.
            FileTypeNoLicence = FUNC_STAUS_OFF  'Add No.756
            UbiquitousClient = FUNC_STAUS_ON
            UbiquitousStorage = FUNC_STAUS_ON
            UserControlCnt = FUNC_STAUS_ON      'Add No.1110

        End Sub


        '************************************************************************************************************************
        ' Public Method
        '************************************************************************************************************************
        Public Function Copy() As CAppOption
            ' The constructor's defaults are overwritten below. Some lines assign the private
            ' fields of objNewInfo directly, which a class may do on another instance of itself,
            ' and others go through the properties, which store into the same fields.
            Dim objNewInfo As New CAppOption
            With objNewInfo
                .myBizhubRA = myBizhubRA         'Add No.769
                .mySearchLdap = mySearchLdap     'Add No.424
                .myFileTypeNoLicence = myFileTypeNoLicence  'Add No.756
                .mySearchLdap = mySearchLdap        'Add No.908
                .UbiquitousClient = UbiquitousClient
                .UbiquitousStorage = UbiquitousStorage
                .UserControlCnt = UserControlCnt    'Add No.1110
            End With
            Return objNewInfo
        End Function

        ''' <summary>
        ''' Overloads rather than Overrides, so Object.Equals(Object) and GetHashCode keep their
        ''' base behaviour; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAppOption) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive: "on" against "On" returns False
                ' here, although both read as True through IsSupportBizhubRA. A Nothing on this
                ' side throws, while a Nothing on objInfo's side only gives False.
                If Not (BizhubRA.Equals(.BizhubRA)) Then Return False         'Add No.769
                If Not (SearchLdap.Equals(.SearchLdap)) Then Return False     'Add No.424
                If Not (FileTypeNoLicence.Equals(.FileTypeNoLicence)) Then Return False  'Add No.756
                If Not (UbiquitousClient.Equals(.UbiquitousClient)) Then Return False    'Add No.908
                If Not (UbiquitousStorage.Equals(.UbiquitousStorage)) Then Return False  'Add No.908
                If Not (UserControlCnt.Equals(.UserControlCnt)) Then Return False    'Add No.1110
            End With
            ' Reached only when all six strings matched exactly.
            Return True
        End Function

        '************************************************************************************************************************
        ' Interface
        '************************************************************************************************************************
        '***当静的変数が外部ライブラリのCStringに定義できないため暫定*****
        Private Const FUNC_STAUS_ON As String = "On"
        ''' <summary>
        ''' These two literals are the only values the Boolean setters ever write.
        ''' </summary>
        Private Const FUNC_STAUS_OFF As String = "Off"

        'Add No.769 start
        <XmlIgnore()> _
        Public Property IsSupportBizhubRA() As Boolean
            Get
                ' Nothing and an empty string count as off before any comparison, which also keeps
                ' ToUpper from being called on Nothing.
                If myBizhubRA Is Nothing OrElse myBizhubRA.Length = 0 Then
                    Return False
                Else
                    ' The match ignores case: "On", "ON" and "on" give True, while "Off", "yes" or
                    ' "1" give False, because any text other than On counts as off.
                    If myBizhubRA.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) = True Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical text, so a later read returns the same Boolean. For
                ' example, a stored "on" reads True, and setting True then stores "On", which
                ' changes what Equals compares.
                If value = True Then
                    myBizhubRA = FUNC_STAUS_ON
                Else
                    myBizhubRA = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        'Add No.769 end

        'Add No.424 start
        <XmlIgnore()> _
        Public Property IsSupportSearchLdap() As Boolean
            Get
                If mySearchLdap Is Nothing OrElse mySearchLdap.Length = 0 Then
                    Return False
                Else
                    If mySearchLdap.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) = True Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySearchLdap = FUNC_STAUS_ON
                Else
                    mySearchLdap = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        'Add No.424 end

        'Add No.756 start
        <XmlIgnore()> _
        Public Property IsFileTypeNoLicence() As Boolean
            Get
                ' The constructor's default of Off makes this getter start False, unlike the other
                ' Boolean views.
                If myFileTypeNoLicence Is Nothing OrElse myFileTypeNoLicence.Length = 0 Then
                    Return False
                Else
                    If myFileTypeNoLicence.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) = True Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                ' False stores "Off" rather than clearing the string, so the flag still appears
                ' when the object is serialized.
                If value = True Then
                    myFileTypeNoLicence = FUNC_STAUS_ON
                Else
                    myFileTypeNoLicence = FUNC_STAUS_OFF
                End If

            End Set
        End Property

        ''' <summary>
        ''' Kept out of the XML so that only the UbiquitousClient string carries this flag when
        ''' serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportUbiquitousClient() As Boolean
            Get
                If myUbiquitousClient Is Nothing OrElse myUbiquitousClient.Length = 0 Then
                    Return False
                Else
                    If myUbiquitousClient.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) = True Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myUbiquitousClient = FUNC_STAUS_ON
                Else
                    myUbiquitousClient = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSupportUbiquitousStorage() As Boolean
            Get
                If myUbiquitousStorage Is Nothing OrElse myUbiquitousStorage.Length = 0 Then
                    Return False
                Else
                    If myUbiquitousStorage.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) = True Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myUbiquitousStorage = FUNC_STAUS_ON
                Else
                    myUbiquitousStorage = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        'Add No.1110 start
        <XmlIgnore()> _
        Public Property IsUserControlCnt() As Boolean
            Get
                ' Nothing or an empty string reads False, so setting UserControlCnt to an empty
                ' string reports off even though the constructor default is On.
                If myUserControlCnt Is Nothing OrElse myUserControlCnt.Length = 0 Then
                    Return False
                Else
                    If myUserControlCnt.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) = True Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myUserControlCnt = FUNC_STAUS_ON
                Else
                    myUserControlCnt = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        'Add No.1110 end

    End Class
End Namespace
