' Wraps the reference-licence group list in an XML-serializable object, with Copy and Equals
' delegating to the list's own Copy and Equals. The attributes on the property make the serializer
' write a ReferLicenceGroupList wrapper element holding one unqualified ReferLicenceGroup element
' per item. Each item is read back as Parameter.CReferLicenceGroup.
Option Strict On
Option Explicit On
Option Compare Binary

Imports System

Imports Microsoft.VisualBasic
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 参照ライセンス設定クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    '''     2014/09/05  Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Class CReferLicenceSetting


#Region " Property "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   ReferLicenceGroupList                   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        '''  2014/09/05 Created
        ''' </history>
        ''' -----------------------------------------------------------------------------
        <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified), _
        XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(Parameter.CReferLicenceGroup), Form := Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As New Parameter.CReferLicenceGroupList

#End Region

#Region "コンストラクタ"
        '''--------------------------------------------------------------------------
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        '''--------------------------------------------------------------------------
        Public Sub New()

        End Sub

#End Region

#Region "関数"
        '''--------------------------------------------------------------------------
        ''' <summary>
        '''   コピーを作成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        '''--------------------------------------------------------------------------
        Public Function Copy() As CReferLicenceSetting

            ' The list is duplicated through its Copy rather than assigned by reference.
            Dim objInfo As New CReferLicenceSetting
            With objInfo
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy()
            End With
            Return objInfo
        End Function
        '''--------------------------------------------------------------------------
        ''' <summary>
        '''   Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''--------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            ' objInfo must not be Nothing; the result is whatever the list's own Equals returns
            ' for the two lists.
            With objInfo
                If Not (Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList)) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
