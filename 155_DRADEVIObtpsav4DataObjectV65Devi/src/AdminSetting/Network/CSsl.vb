' Holds the SSL settings, including the subject fields and validity used when a certificate is
' created, as auto-implemented properties with initial values. Copy and Equals cover all nine
' properties. Validity is the only nested object and goes through its own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' Unlike the neighbouring classes, this one gives the XML type a namespace rather than a
    ''' TypeName, so the XML type name stays the class name CSsl.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminSetting.Network")> _
    Public Class CSsl
#Region "プロパティ"
        '''<summary>SSL通信機能の有効/無効</summary>
        Public Property Enable As String = "False"
        '''<summary>SSL証明書作成機能</summary>
        Public Property Organization As String = ""
        Public Property Post As String = ""
        Public Property Locality As String = ""
        Public Property State As String = ""
        Public Property Country As String = ""
        Public Property Validity As Parameter.CValidity = New Parameter.CValidity
        Public Property EncryptionStrength As String = ""
        Public Property RequestString As String = ""
#End Region

#Region "メソッド(Copy,Equals)"
        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CSsl
            ' Strings are immutable, so assigning them copies enough; only Validity is replaced
            ' with the result of its own Copy.
            Dim objClone As New CSsl()
            With objClone
                .Enable = Enable
                .Organization = Organization
                .Post = Post
                .Locality = Locality
                .State = State
                .Country = Country
                .Validity = Validity.Copy
                .EncryptionStrength = EncryptionStrength
                .RequestString = RequestString
            End With
            Return objClone
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(objInfo As CSsl) As Boolean
            ' Ordinal, case-sensitive comparison that stops at the first difference. A Nothing
            ' property on the other object simply compares unequal, while a Nothing property on
            ' this object or a Nothing argument throws NullReferenceException.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Organization.Equals(.Organization) Then Return False
                If Not Me.Post.Equals(.Post) Then Return False
                If Not Me.Locality.Equals(.Locality) Then Return False
                If Not Me.State.Equals(.State) Then Return False
                If Not Me.Country.Equals(.Country) Then Return False
                If Not Me.Validity.Equals(.Validity) Then Return False
                If Not Me.EncryptionStrength.Equals(.EncryptionStrength) Then Return False
                If Not Me.RequestString.Equals(.RequestString) Then Return False
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
