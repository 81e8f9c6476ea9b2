' Stores a fax admin setting: an Enable flag held as the text "False" by default, a
' NotExistSpecifiedBox string and a list of TSI entries. Copy and Equals mirror each other member
' for member, so a copy compares equal to its source until one of them is changed.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Fax管理設定格納クラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
Public Class CTsi

    Private myEnable As String = "False"
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    Private myNotExistSpecifiedBox As String = ""
    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal value As String)
            myNotExistSpecifiedBox = value
        End Set
    End Property

    Private myTsiList As New CTsiCollection
    Public Property TsiList() As CTsiCollection
        Get
            Return myTsiList
        End Get
        Set(ByVal value As CTsiCollection)
            myTsiList = value
        End Set
    End Property

    Public Function Copy() As CTsi
        Dim retObj As New CTsi

        With retObj
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            ' The list is cloned by its own Copy rather than shared, so adding to or removing from
            ' the copy's list leaves this object untouched.
            .TsiList = Me.TsiList.Copy()
        End With

        Return retObj
    End Function

    Public Function Equals(ByVal objInfo As CTsi) As Boolean
        With objInfo
            ' String comparison is ordinal and case-sensitive, so an Enable of "false" does not
            ' equal the default "False".
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
            If Not Me.TsiList.Equals(.TsiList) Then Return False
        End With

        Return True
    End Function
End Class
End Namespace
