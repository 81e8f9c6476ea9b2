' Wraps a single reference-option group list so it can be serialized, copied and compared as one
' unit; Copy and Equals both hand the work to the list's own Copy and Equals.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' 参照オプション設定
''' </summary>
Public Class CReferLicenceSetting

#Region "Field"
    ''' <summary>
    ''' Created with the instance, so Copy and Equals have a list to call on. The property below is
    ''' serialized as one wrapper element whose items are each named ReferLicenceGroup and typed
    ''' CReferLicenceGroup, with neither wrapper nor items namespace-qualified.
    ''' </summary>
    Private myReferLicenceGroupList As New CReferLicenceGroupList

#End Region

#Region "Property"
    ''' <summary>
    ''' 参照オプションデータを設定/取得する
    ''' </summary>
    <System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
       System.Xml.Serialization.XmlArrayItemAttribute("ReferLicenceGroup", GetType(CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ReferLicenceGroupList() As CReferLicenceGroupList
        Get
            Return myReferLicenceGroupList
        End Get
        Set(ByVal Value As CReferLicenceGroupList)
            myReferLicenceGroupList = Value
        End Set
    End Property

#End Region

#Region "Constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' インスタンスのコピーを作成する
    ''' </summary>
    ''' <returns>複製したインスタンス</returns>
    Public Function Copy() As CReferLicenceSetting
        Dim objInfo As New CReferLicenceSetting

        With objInfo
            ' The new instance's default list is replaced by whatever the source list's Copy
            ' returns.
            .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
        End With

        Copy = objInfo
    End Function

    ''' <summary>
    ''' 引数のオブジェクトと内容を比較する
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns>True:一致 False:不一致</returns>
    Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
        ' Passing Nothing raises a NullReferenceException when the list is read from it; otherwise
        ' the result is exactly the list comparison's result.
        With objInfo

            ' 参照オプションデータ
            If Not Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then
                Return False
            End If
        End With

        Equals = True
    End Function

#End Region

End Class
End Namespace
