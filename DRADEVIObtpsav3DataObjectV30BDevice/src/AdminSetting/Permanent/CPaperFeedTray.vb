' Wraps the tray settings collection in one XML-serializable object that can be duplicated with
' Copy and compared with Equals. Copy builds a fresh instance and gives it the collection returned
' by the collection's own Copy. Equals returns whatever the collection's own Equals reports.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
    Public Class CPaperFeedTray

        ''' <summary>
        ''' トレイの設定[CTraySettingCollection]を返します
        ''' </summary>
        ''' <value>トレイの設定[CTraySettingCollection]</value>
        ''' <returns>トレイの設定[CTraySettingCollection]</returns>
        ''' <remarks></remarks>
        Public Property TraySettingList() As Parameter.CTraySettingCollection
            Get
                Return Me.myTraySettingList
            End Get
            Set(ByVal value As Parameter.CTraySettingCollection)
                myTraySettingList = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as an empty collection so a new instance can be copied or compared at once; it
        ''' must not be Nothing when Copy or Equals runs, because both call into it directly.
        ''' </summary>
        Private myTraySettingList As New Parameter.CTraySettingCollection

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
        End Sub


        ''' <summary>
        ''' CPaperFeedTray情報をコピーします
        ''' </summary>
        ''' <returns>CPaperFeedTray</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPaperFeedTray

            Dim objInfo_new As New CPaperFeedTray

            With objInfo_new
                ' The new instance's default collection is dropped and replaced by the one
                ' returned from Copy.
                .TraySettingList = Me.TraySettingList.Copy
            End With

            Return objInfo_new
        End Function

        ''' <summary>
        ''' CPaperFeedTrayクラスの値を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致　False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean

            ' objInfo must not be Nothing, since its property is read without a check.
            With objInfo
                If Me.TraySettingList.Equals(.TraySettingList) = False Then
                    Return False
                End If

            End With

            ' Reached only when the two collections compare equal.
            Return True
        End Function


    End Class
End Namespace
