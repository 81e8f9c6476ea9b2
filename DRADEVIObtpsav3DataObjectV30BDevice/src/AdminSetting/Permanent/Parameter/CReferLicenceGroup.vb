' Describes one group entry by number, name and level, all as strings, for XML serialization under
' the XmlType namespace. Copy and Equals work field by field. The list type looks entries up by
' ReferGroupNo.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CReferLicenceGroup
        Private myReferGroupNo As String = ""
        Private myReferGroupName As String = ""
        ''' <summary>
        ''' Starts as the string "0" rather than empty, so a new entry compares unequal to one whose
        ''' level was set to an empty string.
        ''' </summary>
        Private myReferPossibleLevel As String = "0"

        Public Property ReferGroupNo() As String
            Set(ByVal value As String)
                myReferGroupNo = value
            End Set
            Get
                Return myReferGroupNo
            End Get
        End Property

        Public Property ReferGroupName() As String
            Set(ByVal value As String)
                myReferGroupName = value
            End Set
            Get
                Return myReferGroupName
            End Get
        End Property

        Public Property ReferPossibleLevel() As String
            Set(ByVal Value As String)
                myReferPossibleLevel = Value
            End Set
            Get
                Return myReferPossibleLevel
            End Get
        End Property

        Public Function Copy() As CReferLicenceGroup
            Dim objInfoCopy As New CReferLicenceGroup
            With objInfoCopy
                .ReferGroupNo = ReferGroupNo
                .ReferGroupName = ReferGroupName
                .ReferPossibleLevel = ReferPossibleLevel
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' All three values count, including the name. Two entries with the same ReferGroupNo but
        ''' different names are therefore unequal. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CReferLicenceGroup) As Boolean
            With objInfo
                If Not ReferGroupNo.Equals(.ReferGroupNo) Then Return False
                If Not ReferGroupName.Equals(.ReferGroupName) Then Return False
                If Not ReferPossibleLevel.Equals(.ReferPossibleLevel) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
