' Stores a certificate validity period as two strings, notBefore and notAfter, both starting as
' "". Copy duplicates both into a new instance, Equals compares them with case-sensitive string
' equality, and GetTerm joins them into one text. The strings are kept as given; nothing here
' parses or checks them as dates.
Option Strict On
Imports System.Xml.Serialization
Namespace AdminInfo.Certificate


    ''' <summary>
    ''' 証明書情報（validity）定義
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2017/08/19 DataObjectV64s new 
    ''' </history>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity

        Private mynotBefore As String = ""
        ''' <summary>
        ''' XmlSerializer uses property names as element names by default, so the lower-camel names
        ''' notBefore and notAfter appear as-is in the XML, and renaming them changes it.
        ''' </summary>
        Public Property notBefore As String
            Get
                Return Me.mynotBefore
            End Get
            Set(ByVal value As String)
                Me.mynotBefore = value
            End Set
        End Property

        Private mynotAfter As String = ""
        Public Property notAfter As String
            Get
                Return Me.mynotAfter
            End Get
            Set(ByVal value As String)
                Me.mynotAfter = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Function Copy() As CCertificateInfValidity
            Dim wNewInstance As New CCertificateInfValidity()
            With wNewInstance
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return wNewInstance
        End Function

        ''' <summary>
        ''' 同一判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            ' objInfo must not be Nothing. Its values may be Nothing, which String.Equals treats
            ' as unequal, but Nothing on Me's side would throw.
            With objInfo

                If Me.notBefore.Equals(.notBefore) = False Then
                    Return False
                End If

                If Me.notAfter.Equals(.notAfter) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' 期限取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Function GetTerm() As String
            ' The fields go in exactly as stored with " - " between them, so notBefore "X" and
            ' notAfter "Y" give "X - Y". The result's format follows whatever text the fields
            ' hold.
            Return Me.mynotBefore + " - " + Me.mynotAfter
        End Function

    End Class

End Namespace
