' Groups two nested referral settings, one for levels and one for groups, behind properties. It
' forwards Copy, Equals and SetDefault to each nested object in turn, level before group. A second
' type stores a group number and an on/off flag as strings, serialized to XML under the type name
' ReferLicenceGroup, and offers a Boolean view of the flag that the serializer skips. Both types
' assume their members are not Nothing, which holds as long as no setter is given Nothing.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    Public Class CUserReferLicence
        ''' <summary>
        ''' Both settings are created with the instance, so Copy, Equals and SetDefault can call
        ''' into them without null checks.
        ''' </summary>
        Private myReferLevelSetting As New CUserReferLevelSetting
        Private myReferGroupSetting As New CUserReferGroupSetting

        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return Me.myReferLevelSetting
            End Get
            Set(ByVal value As CUserReferLevelSetting)
                Me.myReferLevelSetting = value
            End Set
        End Property

        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return Me.myReferGroupSetting
            End Get
            Set(ByVal value As CUserReferGroupSetting)
                Me.myReferGroupSetting = value
            End Set
        End Property

        'Copy
        Public Function Copy() As CUserReferLicence
            ' The defaults created here are replaced by the results of the nested Copy calls, so
            ' the copy does not hold this instance's setting references.
            Dim objCopy As New CUserReferLicence

            objCopy.ReferLevelSetting = Me.ReferLevelSetting.Copy()
            objCopy.ReferGroupSetting = Me.ReferGroupSetting.Copy()

            Return objCopy

        End Function

        'Equals
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicence) As Boolean

            ' A Nothing objInfo throws at the first member access. As an Overloads, this does not
            ' override Object.Equals, so code that compares through Object still gets reference
            ' equality.
            With objInfo
                If Not (Me.ReferLevelSetting.Equals(.ReferLevelSetting) = True) Then
                    Return False
                End If

                If Not (Me.ReferGroupSetting.Equals(.ReferGroupSetting) = True) Then
                    Return False
                End If

            End With
            Return True

        End Function

        Public Sub SetDefault()
            ' Resets the existing nested objects in place rather than replacing them, so any
            ' outside reference to them sees the reset too.
            Me.myReferLevelSetting.SetDefault()
            Me.myReferGroupSetting.SetDefault()
        End Sub

    End Class


    <XmlTypeAttribute( _
        TypeName:="ReferLicenceGroup")> _
    Public Class CUserReferLicenceGroup

#Region "private property"
        ''' <summary>
        ''' These initial values match what SetDefault writes, so keep the two in step.
        ''' </summary>
        Private myReferGroupNo As String = "1"
        Private myEnable As String = "Off"
#End Region

#Region "Parameter"
        Public Property ReferGroupNo() As String
            Get
                Return myReferGroupNo
            End Get
            Set(ByVal Value As String)
                myReferGroupNo = Value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
#End Region

        '<summary>Copy</summary>
        '<returns>Copy instance</returns>
        Public Function Copy() As CUserReferLicenceGroup
            Dim objCopy As New CUserReferLicenceGroup
            objCopy.ReferGroupNo = Me.ReferGroupNo
            objCopy.Enable = Me.Enable
            Return objCopy
        End Function

        '<summary>Equals</summary>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "on" and "On" differ, and a
                ' ReferGroupNo of Nothing on this side throws.
                If Not (Me.ReferGroupNo.Equals(.ReferGroupNo)) Then
                    Return False
                ElseIf Not (Me.Enable.Equals(.Enable)) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            Me.myReferGroupNo = "1"
            Me.myEnable = "Off"
        End Sub

        ''' <summary>
        ''' Enable(boolean)
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" reads as False, so "On", an empty string or any other
                ' text reads as True.
                If (Me.myEnable = "Off") Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only "On" or "Off", so assigning IsEnable replaces whatever
                ' text Enable held before with one of those two.
                If (Value = True) Then
                    Me.myEnable = "On"
                Else
                    Me.myEnable = "Off"
                End If
            End Set
        End Property

    End Class

End Namespace
