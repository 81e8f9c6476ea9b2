' Wraps the security-context list used for single sign-on services under the XML type name
' SingleSignOnService, and hands copying and comparison to that list.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>シングルサインオンサービス情報</summary>
    <XmlType(TypeName:="SingleSignOnService")> _
    Public Class CSingleSignOnService

#Region "Property"

        ''' <summary>[セキュリティーコンテキスト] サービス数</summary>
        Public Property SecurityContextList() As CSecurityContextList
            Get
                Return mySecurityContextList
            End Get
            Set(ByVal Value As CSecurityContextList)
                mySecurityContextList = Value
            End Set
        End Property
        ''' <summary>
        ''' A list is created for every instance, so Copy and Equals can call into it on a new
        ''' object.
        ''' </summary>
        Private mySecurityContextList As New CSecurityContextList

#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        Public Function Copy() As CSingleSignOnService
            Dim objNew As New CSingleSignOnService

            With objNew
                ' Replaces the new object's list with a copy from the list's own Copy, so the two
                ' instances do not share it.
                .SecurityContextList = Me.SecurityContextList.Copy
            End With

            Return objNew
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        Public Overloads Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean

            ' Declared with Overloads, so it sits beside Object.Equals(Object) and is chosen for
            ' CSingleSignOnService arguments. Passing Nothing for objInfo throws
            ' NullReferenceException.
            With objInfo
                If Not Me.SecurityContextList.Equals(.SecurityContextList) Then Return False
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
