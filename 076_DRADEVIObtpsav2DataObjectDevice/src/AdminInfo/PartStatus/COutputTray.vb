' Holds one output tray's type and status as strings, with Copy for an independent duplicate and
' Equals for field-by-field comparison. Instances are the entries of COutputTrayStatusList, whose
' own Copy and Equals call these two methods for each element.
Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' 排紙トレイステータスを管理するクラス
    ''' 機種依存データ：部品依存
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.PartStatus")> _
    Public Class COutputTray

#Region "Field"
        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myType As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myStatus As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' トレイ種類
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                ' Values are kept as given; both fields begin as empty strings, so a new instance
                ' compares cleanly.
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' ステータス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal value As String)
                myStatus = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputTray
            ' Assigning the immutable strings is enough to make the new instance independent of
            ' this one.
            Dim mySelf As New COutputTray
            With mySelf
                .Type = Me.Type
                .Status = Me.Status
            End With
            Return mySelf
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">設定情報インスタンス</param>
        ''' <returns>True:一致 False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COutputTray) As Boolean
            ' Returns False as soon as Type or Status differs under ordinal, case-sensitive
            ' comparison. A Nothing argument throws.
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Status.Equals(.Status) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
