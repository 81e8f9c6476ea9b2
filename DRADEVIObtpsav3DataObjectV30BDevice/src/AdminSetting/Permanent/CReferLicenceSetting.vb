' Wraps one reference-licence group list for the permanent admin settings, with Copy and Equals
' that pass straight through to the list's own methods. Option Strict On rejects implicit
' narrowing conversions and late binding in this file.
Option Strict On
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Option(Reference of Licence)の格納クラス
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
Public Class CReferLicenceSetting

    ''' <summary> オプション名グループリスト </summary>
    Private myReferLicenceGroupList As New CReferLicenceGroupList
    ''' <summary> オプション名グループリスト </summary>
    Public Property ReferLicenceGroupList() As CReferLicenceGroupList
        Get
            Return myReferLicenceGroupList
        End Get
        Set(ByVal value As CReferLicenceGroupList)
            myReferLicenceGroupList = value
        End Set
    End Property


    ''' <summary>
    ''' オブジェクトの複製を行います。
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CReferLicenceSetting

        Dim retObj As New CReferLicenceSetting

        With retObj
            ' The new instance's default list is replaced by a copy of this one's list.
            .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy()
        End With

        Return retObj

    End Function

    ''' <summary>
    ''' オブジェクトの比較を行います。
    ''' </summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:等しい, False:等しくない</returns>
    Public Overloads Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean

        With objInfo

            ' The whole result rests on the list's Equals; objInfo and its list must not be
            ' Nothing.
            If Not Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then Return False

        End With

        Return True

    End Function

End Class
End Namespace
