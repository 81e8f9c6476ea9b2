' Holds a certificate's notBefore and notAfter validity bounds as plain text, both starting empty.
' Copy and Equals cover the two values, and GetTerm joins them into one display string.
Namespace AdminInfo.Certificate
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Certificate")> _
Public Class CCertificateInfValidity

#Region "メンバー定義"
    Private mynotBefore As String = ""
    Private mynotAfter As String = ""
#End Region

#Region "プロパティ定義"

    Property notBefore() As String
        Get
            Return mynotBefore
        End Get
        Set(ByVal Value As String)
            mynotBefore = Value
        End Set
    End Property

    Property notAfter() As String
        Get
            Return mynotAfter
        End Get
        Set(ByVal Value As String)
            mynotAfter = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "メソッド定義"

    ' メソッド
    Public Function Copy() As CCertificateInfValidity
        Dim obj As CCertificateInfValidity
        obj = New CCertificateInfValidity()
        With obj
            .notBefore = Me.notBefore()
            .notAfter = Me.notAfter()
        End With
        Return obj
    End Function
    ''' <summary>
    ''' Uses ordinal String.Equals on both bounds, notBefore first. objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
        Dim target As CCertificateInfValidity = CType(objInfo, CCertificateInfValidity)
        If (Me.notBefore.Equals(target.notBefore) = False) Then Return False
        If (Me.notAfter.Equals(target.notAfter) = False) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Puts " - " between the two bounds exactly as stored, without parsing them. A notBefore of
    ''' "A" and a notAfter of "B" give "A - B", and two empty bounds give " - ".
    ''' </summary>
    Public Function GetTerm() As String
        Return mynotBefore & " - " & mynotAfter
    End Function
#End Region

End Class
End Namespace
