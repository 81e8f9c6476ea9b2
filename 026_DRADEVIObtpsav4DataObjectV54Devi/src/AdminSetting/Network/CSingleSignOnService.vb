' Wraps one security context list so that XmlSerializer reads and writes it under the type name
' SingleSignOnService. Copy and Equals hand the work to that list's own Copy and Equals.
Namespace AdminSetting.Network
    ''' <summary> クラス </summary>
    <System.Xml.Serialization.XmlType("SingleSignOnService")> _
    Public Class CSingleSignOnService

        ''' <summary>コンストラクタ</summary>
        Public Sub New()

        End Sub

#Region "プロパティの定義"

        ''' <summary>認証サーバプロパティ</summary>
        Public Property SecurityContextList() As Parameter.CSecurityContextList
            Get
                Return Me.mySecurityContextList
            End Get
            Set(ByVal Value As Parameter.CSecurityContextList)
                Me.mySecurityContextList = Value
            End Set
        End Property

#End Region

#Region "メンバー変数の定義"

        ''' <summary>
        ''' Created along with the object, so the property is not Nothing unless a caller assigns
        ''' Nothing through the setter.
        ''' </summary>
        Private mySecurityContextList As New Parameter.CSecurityContextList

#End Region

        Public Function Copy() As CSingleSignOnService
            Dim newObj As New CSingleSignOnService
            With newObj
                ' Assigns the list's own Copy rather than this object's reference to it.
                .SecurityContextList = Me.SecurityContextList.Copy
            End With
            Return newObj
        End Function

        Public Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean
            With objInfo
                ' objInfo must not be Nothing; the result is whatever the list's Equals reports.
                If Not Me.SecurityContextList.Equals(.SecurityContextList) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
