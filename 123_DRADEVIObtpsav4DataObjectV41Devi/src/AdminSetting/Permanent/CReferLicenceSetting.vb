' Wraps the collection of linked licence groups for XML serialization. Its XmlArray attributes
' write the list as one wrapper element holding an unqualified ReferLicenceGroup element per item,
' each typed as CReferLicenceGroup. Copying and comparing are handed entirely to the collection's
' own Copy and Equals.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CReferLicenceSetting

#Region "Variable"

    ''' <summary>連携ライセンスグループコレクション</summary>
    Private myReferLicenceGroupList As CReferLicenceGroupList = New CReferLicenceGroupList()

#End Region

#Region "Property"

    ''' <summary>連携ライセンスグループコレクション</summary>
    <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),
     XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ReferLicenceGroupList() As CReferLicenceGroupList
        Get
            Return myReferLicenceGroupList
        End Get
        Set(ByVal value As CReferLicenceGroupList)
            myReferLicenceGroupList = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' オブジェクトの内容をコピーする
    ''' </summary>
    Public Function Copy() As CReferLicenceSetting

        ' The copy receives a new collection from CReferLicenceGroupList.Copy rather than sharing
        ' this one, so later edits to either list stay separate.
        Dim objInfo As New CReferLicenceSetting()
        With objInfo

            '連携ライセンスグループコレクション
            .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy()
        End With
        Copy = objInfo

    End Function

    ''' <summary>
    ''' オブジェクトの内容を比較する
    ''' </summary>
    Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean

        With objInfo
            ' The result rests wholly on the collection's Equals. objInfo and both lists must not
            ' be Nothing.
            If Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) = False Then
                Return False
            End If
        End With

        Return True

    End Function
#End Region

End Class
End Namespace
