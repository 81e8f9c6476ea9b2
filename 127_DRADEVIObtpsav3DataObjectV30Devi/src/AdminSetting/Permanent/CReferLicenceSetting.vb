' Wraps a single CReferLicenceGroupList so it is serialized under the permanent admin-settings XML
' namespace; Copy and Equals simply pass the work to that list's own Copy and Equals.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
    Public Class CReferLicenceSetting

        ''' <summary>
        ''' Starts as a new instance, so a new object holds no Nothing here until a setter assigns
        ''' one; both Copy and Equals dereference it.
        ''' </summary>
        Private myReferLicenceGroupList As New Parameter.CReferLicenceGroupList()

        Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal value As Parameter.CReferLicenceGroupList)
                myReferLicenceGroupList = value
            End Set
        End Property

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '機能：オブジェクトのコピー
        '引数:
        '   内容
        '   入力：なし
        '   出力：オブジェクト
        '補足:
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Function Copy() As CReferLicenceSetting
            Dim objInfo As New CReferLicenceSetting()
            With objInfo
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy()
            End With
            Return objInfo
        End Function

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '機能：オブジェクトの比較
        '引数:
        '   内容
        '   objInfo  比較先のオブジェクト
        '   入力：
        '   出力：True / False
        '補足:
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Overloads Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            ' With only one member, the result is exactly what the list's Equals returns; passing
            ' Nothing as objInfo throws NullReferenceException.
            With objInfo
                If Not Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
