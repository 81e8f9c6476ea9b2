' Holds an HDD's existence value and status as two strings, with Copy giving an independent
' instance and Equals comparing both fields. The XmlType attribute fixes the XML namespace that
' System.Xml.Serialization uses for this type.
Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' HDDステータスを管理するクラス
    ''' 機種依存データ：部品依存
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.PartStatus")> _
    Public Class CHdd

#Region "Field"
        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myExist As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myStatus As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' 存在
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Exist() As String
            Get
                ' Both fields start as empty strings and take any value unchecked. A Nothing here
                ' makes Equals throw when called on this instance.
                Return myExist
            End Get
            Set(ByVal value As String)
                myExist = value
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
        Public Function Copy() As CHdd
            ' Both fields are immutable strings, so copying the references is enough for an
            ' independent duplicate.
            Dim mySelf As New CHdd
            With mySelf
                .Exist = Me.Exist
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
        Public Overloads Function Equals(ByVal objInfo As CHdd) As Boolean
            ' Checks Exist, then Status, with ordinal, case-sensitive String.Equals, and returns
            ' False at the first difference. A Nothing argument is not checked and throws.
            With objInfo
                If Me.Exist.Equals(.Exist) = False Then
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
