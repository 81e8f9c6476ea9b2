' Carries two string settings, one per tray (Tray1 and Tray2), and both start empty. Copy
' duplicates them into a new instance. Equals returns True only when both match ordinally, so
' differences in case or spacing count as changes.
Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CBinSetting

#Region "Member"


        ''' <summary>
        ''' トレイ1バインス゛設定
        ''' </summary>
        Private myTray1 As String = ""
        ''' <summary>
        '''トレイ2バインス゛設定
        ''' </summary>
        Private myTray2 As String = ""

#End Region

#Region "Property"
        ''' <summary>
        ''' トレイ1バインス゛設定
        ''' </summary>
        Public Property Tray1() As String
            Get
                Return Me.myTray1
            End Get
            Set(ByVal Value As String)
                Me.myTray1 = Value
            End Set
        End Property
        ''' <summary>
        '''トレイ2バインス゛設定
        ''' </summary>
        Public Property Tray2() As String
            Get
                Return Me.myTray2
            End Get
            Set(ByVal Value As String)
                Me.myTray2 = Value
            End Set
        End Property
#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>自身のコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBinSetting
            ' The new instance starts with both trays empty and then takes this instance's two
            ' values.
            Dim Info As New CBinSetting
            With Info
                .Tray1 = Me.Tray1
                .Tray2 = Me.Tray2

            End With
            Return Info

        End Function

        ''' <summary>
        ''' 等しいかどうか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>等しいかどうか</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBinSetting) As Boolean

            ' Tray1 is checked before Tray2; objInfo must not be Nothing, and neither string on
            ' this instance may be Nothing because Equals is called on it.
            With objInfo
                If Tray1.Equals(.Tray1) = False Then Return False
                If Tray2.Equals(.Tray2) = False Then Return False
            End With
            Return True

        End Function

#End Region

    End Class

End Namespace
