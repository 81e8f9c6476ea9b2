' Holds an enable string, a CEachTray object and a priority tray collection for XML serialization.
' Copy gives a new instance the string as it is and the nested members through their own Copy, and
' Equals compares the three members in the same order.
Namespace AdminSetting.Permanent.Parameter
    <Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAutoTraySelect
#Region "メンバー"
        ''' <summary>
        ''' Starts as the text "False"; there is no Boolean accessor here, and Equals compares the
        ''' value ordinally.
        ''' </summary>
        Private myEnable As String = "False"
        Private myEachTray As New CEachTray
        Private myPriorityTrayList As New CPriorityTrayCollection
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
        ''' Copy and Equals call into EachTray and PriorityTrayList without checks, so assigning
        ''' Nothing to either makes both methods throw NullReferenceException.
        ''' </summary>
        Public Property EachTray() As CEachTray
            Set(ByVal value As CEachTray)
                myEachTray = value
            End Set
            Get
                Return myEachTray
            End Get
        End Property

        Public Property PriorityTrayList() As CPriorityTrayCollection
            Set(ByVal value As CPriorityTrayCollection)
                myPriorityTrayList = value
            End Set
            Get
                Return myPriorityTrayList
            End Get
        End Property

#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "コピー関数"
        Public Function Copy() As CAutoTraySelect
            Dim ret As New CAutoTraySelect
            With ret
                .Enable = Enable
                .EachTray = EachTray.Copy
                .PriorityTrayList = PriorityTrayList.Copy
            End With
            Return ret
        End Function
#End Region

#Region "一致検査関数"
        ''' <summary>
        ''' 一致検査
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean
            ' A Nothing objInfo throws at the first member access.
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not EachTray.Equals(.EachTray) Then
                    Return False
                End If
                If Not PriorityTrayList.Equals(.PriorityTrayList) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
