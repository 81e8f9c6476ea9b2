' Wraps one list of licence groups so it can be serialized, copied and compared as a single
' settings object, handing the work in Copy and Equals to the list's own methods.
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' オプション情報定義クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CReferLicenceSetting

#Region "Members"
        Private myReferLicenceGroupList As New Parameter.CReferLicenceGroupList
#End Region

#Region "Propaties"
        ''' <summary>
        ''' These attributes write the list as an unqualified element, with each entry as an
        ''' unqualified ReferLicenceGroup child of type CReferLicenceGroup; changing the names
        ''' changes the XML that is read and written.
        ''' </summary>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
        XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(Parameter.CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal value As Parameter.CReferLicenceGroupList)
                myReferLicenceGroupList = value
            End Set
        End Property
#End Region

#Region "Public Method"
        ''' <summary>
        ''' オブジェクトの内容をコピーする
        ''' </summary>
        ''' <returns>コピーされた値をかえす</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CReferLicenceSetting
            Dim objCopy As New CReferLicenceSetting
            With objCopy
                ' The default list made by New is replaced by whatever the list's Copy returns.
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較した結果を返す</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            ' objInfo must not be Nothing; the result is simply the list's Equals result.
            With objInfo
                If Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class


End Namespace
