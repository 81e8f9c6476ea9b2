' Holds two string settings, Tray1 and Tray2, for XML serialization under the Parameter namespace,
' with a copy function and an ordinal member-by-member comparison.
Namespace AdminSetting.Permanent.Parameter
    <Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CBinSetting
#Region "メンバー"
        ''' <summary>
        ''' Both default to "", so a new instance compares equal to another new instance.
        ''' </summary>
        Private myTray1 As String = ""
        Private myTray2 As String = ""
#End Region

#Region "プロパティ"
        Public Property Tray1() As String
            Set(ByVal value As String)
                myTray1 = value
            End Set
            Get
                Return myTray1
            End Get
        End Property

        Public Property Tray2() As String
            Set(ByVal value As String)
                myTray2 = value
            End Set
            Get
                Return myTray2
            End Get
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor like this one to build the object
        ''' before setting its properties.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "コピー関数"
        Public Function Copy() As CBinSetting
            Dim ret As New CBinSetting
            With ret
                .Tray1 = Tray1
                .Tray2 = Tray2
            End With
            Return ret
        End Function
#End Region

#Region "一致検査関数"
        ''' <summary>
        ''' 一致検査
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBinSetting) As Boolean
            ' Tray1 is checked before Tray2. objInfo must not be Nothing, and a Nothing Tray1 on
            ' this side throws NullReferenceException.
            With objInfo
                If Not Tray1.Equals(.Tray1) Then
                    Return False
                End If
                If Not Tray2.Equals(.Tray2) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
