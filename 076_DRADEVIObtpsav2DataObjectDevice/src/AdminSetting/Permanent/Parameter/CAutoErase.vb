' Holds three string settings, an enable flag plus the Type and Density values, for XML
' serialization under the Parameter namespace. Copy assigns the strings to a new instance, and
' Equals compares them ordinally in the same order.
Namespace AdminSetting.Permanent.Parameter
    <Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAutoErase
#Region "メンバー"
        ''' <summary>
        ''' Enable starts as the text "False"; this class has no Boolean view of it.
        ''' </summary>
        Private myEnable As String = "False"
        Private myType As String = ""
        Private myDensity As String = ""
#End Region

#Region "プロパティ"
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>
        ''' Brackets escape the reserved word Type; after a dot, as in .Type in Copy and Equals, no
        ''' brackets are needed.
        ''' </summary>
        Public Property [Type]() As String
            Set(ByVal value As String)
                myType = value
            End Set
            Get
                Return myType
            End Get
        End Property


        Public Property Density() As String
            Set(ByVal value As String)
                myDensity = value
            End Set
            Get
                Return myDensity
            End Get
        End Property

#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "コピー関数"
        Public Function Copy() As CAutoErase
            Dim ret As New CAutoErase
            With ret
                .Enable = Enable
                .Type = [Type]
                .Density = Density
            End With
            Return ret
        End Function
#End Region

#Region "一致検査関数"
        ''' <summary>
        ''' 一致検査
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAutoErase) As Boolean
            ' A Nothing objInfo, or a Nothing string on this side, throws NullReferenceException;
            ' for example, an Enable of "False" against "false" returns False.
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not [Type].Equals(.Type) Then
                    Return False
                End If
                If Not Density.Equals(.Density) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
