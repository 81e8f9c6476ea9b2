Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' RefarLecense in UserAuth
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUserReferLicence
        ''' <summary>
        ''' Both settings are created in the constructor, so Copy, Equals and SetDefault can use
        ''' them directly. Assigning Nothing through a setter makes those calls throw.
        ''' </summary>
        Dim myReferLevelSetting As CUserReferLevelSetting
        Dim myReferGroupSetting As CUserReferGroupSetting

        ''' <summary>Object Referring level setting</summary>
        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return myReferLevelSetting
            End Get
            Set(ByVal Value As CUserReferLevelSetting)
                myReferLevelSetting = Value
            End Set
        End Property

        ''' <summary>Object Referring group setting</summary>
        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return myReferGroupSetting
            End Get
            Set(ByVal Value As CUserReferGroupSetting)
                myReferGroupSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myReferLevelSetting = New CUserReferLevelSetting
            myReferGroupSetting = New CUserReferGroupSetting
        End Sub

        ''' <summary>
        ''' Copy instance.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserReferLicence
            Dim tmpInfo As New CUserReferLicence
            ' Each part is copied through its own Copy, so the new instance shares no setting
            ' object with this one.
            tmpInfo.ReferLevelSetting = Me.ReferLevelSetting.Copy
            tmpInfo.ReferGroupSetting = Me.ReferGroupSetting.Copy
            Return tmpInfo
        End Function

        ''' <summary>
        ''' Check if an instance contains same value.
        ''' </summary>
        ''' <param name="objInfo">instance that check</param>
        ''' <returns>
        ''' True: contained the same value
        ''' False: contained the different value
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
            ' A Nothing argument throws NullReferenceException at the first member access. The
            ' level setting is compared first, and a mismatch returns without checking the group.
            With objInfo
                If (Me.ReferLevelSetting.Equals(.ReferLevelSetting) = False) Then
                    Return False
                End If
                If (Me.ReferGroupSetting.Equals(.ReferGroupSetting) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Set the default values.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the existing setting objects in place rather than replacing them, so
            ' references held elsewhere also see the defaults.
            myReferLevelSetting.SetDefault()
            myReferGroupSetting.SetDefault()
        End Sub

    End Class

    ''' <summary>
    ''' Refer License of User Count
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(typeName:="ReferLicenceGroup")> _
    Public Class CUserReferLicenceGroup

        ''' <summary>
        ''' The XmlType attribute serializes this class under the type name ReferLicenceGroup, so
        ''' renaming the class does not change the XML.
        ''' </summary>
        Dim myReferGroupNo As String
        ''' <summary>Group No.</summary>
        Public Property ReferGroupNo() As String
            Get
                Return myReferGroupNo
            End Get
            Set(ByVal Value As String)
                myReferGroupNo = Value
            End Set
        End Property

        Dim myEnable As String
        ''' <summary>Enable status</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' These values must stay the same as in SetDefault. Both give group "1" with Enable
            ' "Off".
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub

        ''' <summary>
        ''' Copy instance.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserReferLicenceGroup
            Dim tmpInfo As New CUserReferLicenceGroup
            ' Strings are immutable, so copying the references still gives an independent copy.
            tmpInfo.ReferGroupNo = Me.ReferGroupNo
            tmpInfo.Enable = Me.Enable
            Return tmpInfo
        End Function

        ''' <summary>
        ''' Check if an instance contains same value.
        ''' </summary>
        ''' <param name="objInfo">instance that check</param>
        ''' <returns>
        ''' True: contained the same value
        ''' False: contained the different value
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "Off" and "off" differ. A
                ' Nothing ReferGroupNo on this instance throws, while a Nothing one in objInfo
                ' just yields False.
                If (Me.ReferGroupNo.Equals(.ReferGroupNo) = False) Then
                    Return False
                End If
                If (Me.Enable.Equals(.Enable) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Set the default values.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub


        ''' <summary>
        ''' Read write the object . Should reflect <see cref="myEnable"/>
        ''' </summary>
        ''' <value>status boolean true&lt;==&gt;On, false&lt;==&gt;off</value>
        ''' <returns>being converted the myEnable</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" reads as disabled. "", Nothing or any other text such
                ' as "Yes" reads as enabled. This property is excluded from XML, so only the
                ' Enable string is written.
                If myEnable = "Off" Then
                    Return False
                End If
                Return True

            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    ' Only "On" or "Off" is ever written here. Reading "Yes" and then setting True
                    ' stores "On".
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

    End Class


End Namespace
