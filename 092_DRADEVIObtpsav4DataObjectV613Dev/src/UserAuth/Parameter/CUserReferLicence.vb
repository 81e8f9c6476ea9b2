' Groups a reference-level setting and a reference-group setting into one object, each created
' with the instance and kept until a setter swaps it. Copy, Equals and SetDefault each pass
' straight through to the matching method on both held settings, the level setting first.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    Public Class CUserReferLicence
        Private myReferLevelSetting As New CUserReferLevelSetting()
        Private myReferGroupSetting As New CUserReferGroupSetting()


        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return myReferLevelSetting
            End Get
            Set(ByVal Value As CUserReferLevelSetting)
                myReferLevelSetting = Value
            End Set
        End Property

        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return myReferGroupSetting
            End Get
            Set(ByVal Value As CUserReferGroupSetting)
                myReferGroupSetting = Value
            End Set
        End Property


        ''' <summary>
        ''' The new instance gets the results of each setting's Copy call, not the current
        ''' references, so a later setter call on either object leaves the other's fields in place.
        ''' </summary>
        Public Function Copy() As CUserReferLicence
            Dim instance As New CUserReferLicence()
            instance.ReferLevelSetting = ReferLevelSetting.Copy()
            instance.ReferGroupSetting = ReferGroupSetting.Copy()
            Return instance
        End Function

        Public Overloads Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
            If ReferLevelSetting.Equals(objInfo.ReferLevelSetting) = False Then Return False
            If ReferGroupSetting.Equals(objInfo.ReferGroupSetting) = False Then Return False

            Return True
        End Function

        Public Sub SetDefault()
            myReferLevelSetting.SetDefault()
            myReferGroupSetting.SetDefault()
        End Sub
    End Class
End Namespace
