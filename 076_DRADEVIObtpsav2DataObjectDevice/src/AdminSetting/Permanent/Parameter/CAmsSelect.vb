' Holds two string settings, Platen and Adf, under the Parameter XML namespace, with a copy
' function and an ordinal member-by-member comparison.
Namespace AdminSetting.Permanent.Parameter
    <Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAmsSelect
#Region "メンバー"
        ''' <summary>
        ''' Both start as "", so Equals can be called on a new instance without a
        ''' NullReferenceException from this side.
        ''' </summary>
        Private myPlaten As String = ""
        Private myAdf As String = ""
#End Region

#Region "プロパティ"
        Public Property Platen() As String
            Set(ByVal value As String)
                myPlaten = value
            End Set
            Get
                Return myPlaten
            End Get
        End Property

        Public Property Adf() As String
            Set(ByVal value As String)
                myAdf = value
            End Set
            Get
                Return myAdf
            End Get
        End Property

#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "コピー関数"
        Public Function Copy() As CAmsSelect
            Dim ret As New CAmsSelect
            With ret
                .Platen = Platen
                .Adf = Adf
            End With
            Return ret
        End Function
#End Region

#Region "一致検査関数"
        ''' <summary>
        ''' 一致検査
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAmsSelect) As Boolean
            ' Returns True only when both strings match ordinally. objInfo must not be Nothing,
            ' while a Nothing value on the other side just gives False.
            With objInfo
                If Not Platen.Equals(.Platen) Then
                    Return False
                End If
                If Not Adf.Equals(.Adf) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
