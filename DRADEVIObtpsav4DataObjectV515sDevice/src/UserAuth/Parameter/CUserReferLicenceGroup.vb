' Holds one licence-group reference as two strings: a group number and an On/Off flag, serialized
' under the XML type name ReferLicenceGroup. The constructor and SetDefault set the same defaults,
' "1" and "Off". Copy and Equals work field by field. IsEnable gives a Boolean view of the flag
' that XmlSerializer skips, so only the string form is written.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

#Region "CUserReferLicenceGroup"
Namespace UserAuth.Parameter

    '------------------------------------------------------------------------------------------------
    ' ライセンス参照: ライセンスグループ単位
    '------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(TypeName:="ReferLicenceGroup")> _
    Public Class CUserReferLicenceGroup
        Private myReferGroupNo As String
        Private myEnable As String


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

        ''' <summary>
        ''' Starts from the same values SetDefault restores, so a new object and a reset one compare
        ''' equal.
        ''' </summary>
        Public Sub New()
            myReferGroupNo = "1"
            myEnable = "Off"

        End Sub

        Public Function Copy() As CUserReferLicenceGroup
            Dim dstAuthInfo As New CUserReferLicenceGroup

            With dstAuthInfo
                .ReferGroupNo = ReferGroupNo
                .Enable = Enable
            End With

            Copy = dstAuthInfo

        End Function

        ''' <summary>
        ''' Compares both strings ordinally and case-sensitively, returning False at the first
        ''' mismatch. objInfo must not be Nothing, and neither may this instance's two strings,
        ''' since their members are read directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean

            With objInfo
                If ReferGroupNo.Equals(.ReferGroupNo) = False Then
                    Return False
                End If
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

#Region "デフォルト値設定"
        Public Sub SetDefault()
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub
#End Region

#Region "代替プロパティ"

        <System.Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Only the string "Off" reads as False; any other stored value, including Nothing
                ' or an empty string, reads as True.
                If (myEnable = "Off") Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property


#End Region

    End Class

End Namespace
#End Region
