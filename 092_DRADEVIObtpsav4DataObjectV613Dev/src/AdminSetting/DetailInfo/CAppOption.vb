' Holds six function flags as the strings "On" or "Off", with a constructor that turns every flag
' on except FileTypeNoLicence. The string properties carry the stored values. The XmlIgnore
' Boolean properties at the end read and write the same fields, so XML serialization sees only the
' string form and the Boolean form is a view over it. Copy and Equals work on the string values
' and compare them exactly, whereas the Boolean getters treat any casing of "On" as True.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
''' <summary>
''' XmlType places this type in the given XML namespace when XmlSerializer writes or reads it.
''' </summary>
<XmlType(Namespace:="DataObjectV613.Device.AdminSetting.DetailInfo")>
Public Class CAppOption
#Region " Conctructor "
    ''' <summary>
    ''' Assigning through the properties sets the stored strings. After construction every flag
    ''' holds a non-Nothing value, which Equals needs because it calls Equals on this instance's
    ''' strings.
    ''' </summary>
    Public Sub New()
        BizhubRA = FUNC_STAUS_ON
        SearchLdap = FUNC_STAUS_ON
        FileTypeNoLicence = FUNC_STAUS_OFF
        UbiquitousClient = FUNC_STAUS_ON
        UbiquitousStorage = FUNC_STAUS_ON
        UserControlCnt = FUNC_STAUS_ON
    End Sub
#End Region

#Region " Data fields "
    ''' <summary>
    ''' The stored values are meant to be "On" or "Off", but the string setters accept any text,
    ''' including Nothing.
    ''' </summary>
    Private myBizhubRA As String
    Private mySearchLdap As String
    Private myFileTypeNoLicence As String
    Private myUbiquitousClient As String
    Private myUbiquitousStorage As String
    Private myUserControlCnt As String
#End Region

#Region " Constant fields "
    Private Const FUNC_STAUS_ON As String = "On"
    Private Const FUNC_STAUS_OFF As String = "Off"
#End Region

#Region " Properties "
    ''' <summary>
    ''' The plain setters perform no check or normalisation. Assigning "on" keeps that exact casing,
    ''' which the Boolean view reads as True but Equals treats as different from "On".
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

    ''' <summary>
    ''' Info : "On" when the Ubiquitous Print client is available.
    ''' </summary>
    Public Property UbiquitousClient() As String
        Get
            Return myUbiquitousClient
        End Get
        Set(ByVal Value As String)
            myUbiquitousClient = Value
        End Set
    End Property
    ''' <summary>
    ''' Info : "On" when the Ubiquitous storage is available.
    ''' </summary>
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
#Region " Add - 20190218 "
    Public Property UserControlCnt() As String
        Get
            Return myUserControlCnt
        End Get
        Set(ByVal Value As String)
            myUserControlCnt = Value
        End Set
    End Property
#End Region
#End Region

#Region " Methods "

    ''' <summary>
    ''' copy this to the target
    ''' </summary>
    ''' <remarks>
    ''' create detail copy function.
    ''' it is not auto-generated function.
    ''' </remarks>
    Public Function Copy() As CAppOption
        ' The new object's constructor fills in defaults first, and each following assignment
        ' overwrites one of them with this instance's value. Strings are immutable, so sharing the
        ' references between the two objects cannot let one change the other.
        Dim objInfo As CAppOption = New CAppOption
        objInfo.myBizhubRA = Me.myBizhubRA
        objInfo.mySearchLdap = Me.mySearchLdap
        objInfo.myFileTypeNoLicence = Me.myFileTypeNoLicence
        objInfo.mySearchLdap = Me.mySearchLdap
        ' From here the copy goes through the public properties instead of the fields. Those
        ' properties only read and write the fields, so the effect is the same.
        objInfo.UbiquitousClient = Me.UbiquitousClient
        objInfo.UbiquitousStorage = Me.UbiquitousStorage
        objInfo.UserControlCnt = Me.UserControlCnt
        Return objInfo
    End Function

    ''' <summary>
    ''' comparision of the object
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAppOption) As Boolean
        ' String.Equals compares ordinally and case-sensitively, so "On" and "ON" count as
        ' different here even though the Boolean properties read both as True. A Nothing value in
        ' this instance throws a NullReferenceException, while a Nothing value on objInfo's side
        ' only makes that comparison False. A Nothing objInfo throws at the first access.
        With objInfo
            If Not BizhubRA.Equals(.BizhubRA) Then
                Return False
            ElseIf Not SearchLdap.Equals(.SearchLdap) Then
                Return False
            ElseIf Not FileTypeNoLicence.Equals(.FileTypeNoLicence) Then
                Return False
            ElseIf Not UbiquitousClient.Equals(.UbiquitousClient) Then
                Return False
            ElseIf Not UbiquitousStorage.Equals(.UbiquitousStorage) Then
                Return False
            ElseIf Not UserControlCnt.Equals(.UserControlCnt) Then
                Return False
            End If
        End With
        Return True
    End Function

#End Region

#Region "New Function For Compatible"
    ''' <summary>
    ''' XmlIgnore keeps this Boolean out of serialized XML, so only the string field travels, and
    ''' the getter and setter below are a view over that string.
    ''' </summary>
    <XmlIgnore()>
    Public Property IsSupportBizhubRA() As Boolean
        Get
            ' Nothing or empty yields False. Otherwise both sides are upper-cased, so "on", "On"
            ' and "ON" all yield True, and any other text, such as "Off" or "Yes", yields False.
            If myBizhubRA Is Nothing OrElse myBizhubRA.Length = 0 Then
                Return False
            ElseIf myBizhubRA.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(ByVal value As Boolean)
            ' The setter always writes one of the exact constants, so after a Boolean assignment
            ' the string is "On" or "Off" and compares reliably in Equals with other such values.
            If value Then
                myBizhubRA = FUNC_STAUS_ON
            Else
                myBizhubRA = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    <XmlIgnore()>
    Public Property IsSupportSearchLdap() As Boolean
        Get
            If mySearchLdap Is Nothing OrElse mySearchLdap.Length = 0 Then
                Return False
            ElseIf mySearchLdap.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(ByVal value As Boolean)
            If value Then
                mySearchLdap = FUNC_STAUS_ON
            Else
                mySearchLdap = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    <XmlIgnore()>
    Public Property IsFileTypeNoLicence() As Boolean
        Get
            ' FileTypeNoLicence defaults to "Off", so on a new object this getter returns False
            ' while the other five Boolean properties return True.
            If myFileTypeNoLicence Is Nothing OrElse myFileTypeNoLicence.Length = 0 Then
                Return False
            ElseIf myFileTypeNoLicence.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(ByVal value As Boolean)
            If value Then
                myFileTypeNoLicence = FUNC_STAUS_ON
            Else
                myFileTypeNoLicence = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Info : True when UbiquitousClient is "On".
    ''' </summary>
    <XmlIgnore()>
    Public Property IsSupportUbiquitousClient() As Boolean
        Get
            If myUbiquitousClient Is Nothing OrElse myUbiquitousClient.Length = 0 Then
                Return False
            ElseIf myUbiquitousClient.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(ByVal value As Boolean)
            If value Then
                myUbiquitousClient = FUNC_STAUS_ON
            Else
                myUbiquitousClient = FUNC_STAUS_OFF
            End If
        End Set
    End Property
    ''' <summary>
    ''' Info : True when UbiquitousStorage is "On".
    ''' </summary>
    <XmlIgnore()>
    Public Property IsSupportUbiquitousStorage() As Boolean
        Get
            If myUbiquitousStorage Is Nothing OrElse myUbiquitousStorage.Length = 0 Then
                Return False
            ElseIf myUbiquitousStorage.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(ByVal value As Boolean)
            If value Then
                myUbiquitousStorage = FUNC_STAUS_ON
            Else
                myUbiquitousStorage = FUNC_STAUS_OFF
            End If
        End Set
    End Property
#Region " Add - 20190218 "
    ''' <summary>
    ''' Info : True when UserControlCnt is "On".
    ''' </summary>
    <XmlIgnore()>
    Public Property IsUserControlCnt() As Boolean
        Get
            ' The same rule as the other Boolean views applies here: Nothing, empty, or any text
            ' other than a case-insensitive "On" reads as False.
            If myUserControlCnt Is Nothing OrElse myUserControlCnt.Length = 0 Then
                Return False
            ElseIf myUserControlCnt.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(ByVal value As Boolean)
            If value Then
                myUserControlCnt = FUNC_STAUS_ON
            Else
                myUserControlCnt = FUNC_STAUS_OFF
            End If
        End Set
    End Property
#End Region
#End Region

End Class
End Namespace
