' Stores six application option flags as the strings "On" or "Off", which XML serialization writes
' as text, and exposes each flag through a Boolean wrapper marked XmlIgnore for the GUI. The
' constructor sets every flag to "On" except FileTypeNoLicence, which starts as "Off". The Boolean
' getters read Nothing, an empty string, or any text other than a case-insensitive "On" as False,
' and the setters write back exactly "On" or "Off". Copy and Equals work on the raw strings, so
' two objects whose flags differ only in letter case are copied faithfully but are not equal.
#Region "Imports statements"

Option Strict On

Imports System
Imports System.Xml.Serialization
#End Region


Namespace AdminSetting.DetailInfo
''' <summary>
''' CalifexData Application Option
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV63.Device.AdminSetting.DetailInfo")> _
Public Class CAppOption
#Region "Declaration"
    ''' <summary>
    ''' These are the only two values the Boolean setters ever write. The getters compare against
    ''' FUNC_STAUS_ON without regard to case.
    ''' </summary>
    Private Const FUNC_STAUS_ON As String = "On"
    Private Const FUNC_STAUS_OFF As String = "Off"
#End Region

#Region "Properties (Public)"

#Region "AppOption"

    ''' <summary>
    ''' The backing strings hold raw text. After a direct property set they may be Nothing or any
    ''' other value, because nothing in this class limits them to On or Off.
    ''' </summary>
    Private myBizhubRA As String
    ''' <summary>
    ''' Property BizhubRA 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BizhubRA() As String
        Get
            Return myBizhubRA
        End Get
        Set(ByVal value As String)
            myBizhubRA = value
        End Set
    End Property

    Private mySearchLdap As String
    ''' <summary>
    ''' Property SearchLdap
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SearchLdap() As String
        Get
            Return mySearchLdap
        End Get
        Set(ByVal value As String)
            mySearchLdap = value
        End Set
    End Property


    Private myUbiquitousClient As String
    ''' <summary>
    ''' Property UbiquitousClient      
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UbiquitousClient() As String
        Get
            Return myUbiquitousClient
        End Get

        Set(ByVal value As String)
            myUbiquitousClient = value
        End Set
    End Property


    Private myUbiquitousStorage As String
    ''' <summary>
    ''' Property UbiquitousStorage    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UbiquitousStorage() As String
        Get
            Return myUbiquitousStorage
        End Get

        Set(ByVal value As String)
            myUbiquitousStorage = value
        End Set
    End Property

    Private myFileTypeNoLicence As String
    ''' <summary>
    ''' Property FileTypeNoLicence    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FileTypeNoLicence() As String
        Get
            Return myFileTypeNoLicence
        End Get

        Set(ByVal value As String)
            myFileTypeNoLicence = value
        End Set
    End Property
    Private myUserControlCnt As String
    ''' <summary>
    ''' Property UserControlCnt    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UserControlCnt() As String
        Get
            Return myUserControlCnt
        End Get

        Set(ByVal value As String)
            myUserControlCnt = value
        End Set
    End Property


#End Region
#End Region

#Region "Constructor / Destructor"

    ''' <summary>
    ''' Create Instance of CalifexData Application Option
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' The defaults are assigned through the string properties. FileTypeNoLicence is the only
        ' flag that starts as Off, so a new object reports IsFileTypeNoLicence as False and each
        ' of the other five Boolean properties as True.
        BizhubRA = FUNC_STAUS_ON
        SearchLdap = FUNC_STAUS_ON
        FileTypeNoLicence = FUNC_STAUS_OFF
        UbiquitousClient = FUNC_STAUS_ON
        UbiquitousStorage = FUNC_STAUS_ON
        UserControlCnt = FUNC_STAUS_ON
    End Sub

#End Region

#Region "Function Copy()"
    ''' <summary>
    ''' Func copy CAppOption
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAppOption
        ' New runs the constructor first, so any flag not assigned below would keep its
        ' constructor default instead of the source's value.
        Dim objCCAppOption As New CAppOption
        With objCCAppOption
            ' Strings are immutable, so copying the reference gives the new object values that
            ' cannot change with the source. The block mixes fields and properties, but both forms
            ' store into the same backing fields.
            .myBizhubRA = myBizhubRA
            .mySearchLdap = mySearchLdap
            .myFileTypeNoLicence = myFileTypeNoLicence
            .mySearchLdap = Me.mySearchLdap
            .UbiquitousClient = Me.UbiquitousClient
            .UbiquitousStorage = Me.UbiquitousStorage
            .UserControlCnt = Me.UserControlCnt
        End With
        Return objCCAppOption
    End Function

    ''' <summary>
    ''' Function Equals CAppOption
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAppOption) As Boolean
        ' This method requires objInfo to be non-Nothing. Each comparison calls String.Equals on
        ' Me's value, so it also requires Me's flags to be non-Nothing. A flag that is Nothing
        ' only on objInfo simply yields False.
        Dim ObjCCAppOption As CAppOption
        ObjCCAppOption = objInfo
        With ObjCCAppOption

            ' The comparison is ordinal and case-sensitive: "On" and "ON" are unequal here, even
            ' though both make the Boolean getter return True. The chain returns False at the
            ' first flag that differs.
            If Not Me.BizhubRA.Equals(.BizhubRA) Then
                Return False
            ElseIf Not Me.SearchLdap.Equals(ObjCCAppOption.SearchLdap) Then
                Return False
            ElseIf Not Me.FileTypeNoLicence.Equals(.FileTypeNoLicence) Then
                Return False
            ElseIf Not Me.UbiquitousClient.Equals(.UbiquitousClient) Then
                Return False
            ElseIf Not Me.UbiquitousStorage.Equals(.UbiquitousStorage) Then
                Return False
            ElseIf Not Me.UserControlCnt.Equals(.UserControlCnt) Then
                Return False
            End If
        End With
        ' True only when all six strings match exactly.
        Return True
    End Function
#End Region

#Region "Property for GUI"
    ''' <summary>
    ''' Support BizhubRaFileSharing or not
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportBizhubRA() As Boolean
        Get
            ' Nothing and empty are tested first so that ToUpper is never called on Nothing; both
            ' cases read as False.
            If (myBizhubRA Is Nothing) OrElse myBizhubRA.Length = 0 Then
                Return False
            End If
            ' The match ignores case: "on", "ON" and "On" give True, while "Off" or any other text
            ' gives False.
            If myBizhubRA.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' The setter writes the canonical strings, so after a set the string property reads
            ' exactly "On" or "Off", even if it held other text before.
            If Value = True Then
                myBizhubRA = FUNC_STAUS_ON
            Else
                myBizhubRA = FUNC_STAUS_OFF
            End If
        End Set
    End Property


    ''' <summary>
    ''' LDAP Search
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportSearchLdap() As Boolean
        Get
            ' Same rule as IsSupportBizhubRA: Nothing, an empty string, or anything other than a
            ' case-insensitive On reads as False.
            If (mySearchLdap Is Nothing) OrElse mySearchLdap.Length = 0 Then
                Return False
            End If
            If mySearchLdap.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                ' The setter writes the same constants that the constructor uses, so a value set
                ' here compares equal to a freshly constructed default of the same state.
                mySearchLdap = FUNC_STAUS_ON
            Else
                mySearchLdap = FUNC_STAUS_OFF
            End If
        End Set
    End Property
    ''' <summary>
    ''' FileType Nolicence
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsFileTypeNoLicence() As Boolean
        Get
            If (myFileTypeNoLicence Is Nothing) OrElse myFileTypeNoLicence.Length = 0 Then
                Return False
            End If
            ' True means the stored flag is On. The constructor default of Off makes this property
            ' False on a new object.
            If myFileTypeNoLicence.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myFileTypeNoLicence = FUNC_STAUS_ON
            Else
                myFileTypeNoLicence = FUNC_STAUS_OFF
            End If
        End Set
    End Property
    ''' <summary>
    ''' Support Ubiquitous Client or not
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportUbiquitousClient() As Boolean
        Get
            If (myUbiquitousClient Is Nothing) OrElse myUbiquitousClient.Length = 0 Then
                Return False
            End If
            ' A value such as "Yes" or "1" reads as False here, because only the text On counts as
            ' True.
            If myUbiquitousClient.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myUbiquitousClient = FUNC_STAUS_ON
            Else
                myUbiquitousClient = FUNC_STAUS_OFF
            End If
        End Set
    End Property
    ''' <summary>
    ''' Support Ubiquitous Storage or not
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportUbiquitousStorage() As Boolean
        Get
            If (myUbiquitousStorage Is Nothing) OrElse myUbiquitousStorage.Length = 0 Then
                Return False
            End If
            ' Same evaluation as the other wrappers. A stored value of "on" returns True here, but
            ' Equals still treats it as different from "On".
            If myUbiquitousStorage.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myUbiquitousStorage = FUNC_STAUS_ON
            Else
                myUbiquitousStorage = FUNC_STAUS_OFF
            End If
        End Set
    End Property
    ''' <summary>
    ''' User Control CounterNo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsUserControlCnt() As Boolean
        Get
            If (myUserControlCnt Is Nothing) OrElse myUserControlCnt.Length = 0 Then
                Return False
            End If
            ' Reading this property never changes the stored string; only the setter normalizes it
            ' to On or Off.
            If myUserControlCnt.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myUserControlCnt = FUNC_STAUS_ON
            Else
                ' False is written as "Off" instead of being cleared, so after this set the getter
                ' returns False and Equals sees "Off".
                myUserControlCnt = FUNC_STAUS_OFF
            End If
        End Set
    End Property


#End Region
End Class
End Namespace
