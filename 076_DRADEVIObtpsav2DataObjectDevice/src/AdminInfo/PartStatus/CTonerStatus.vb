' Holds one toner's color, existence value and status as strings, with Copy for an independent
' duplicate and Equals for field-by-field comparison. CTonerStatusList stores these entries and
' calls both methods for each element when copying or comparing whole lists. The XmlType attribute
' fixes the XML namespace used by System.Xml.Serialization.
Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' トナーステータスを管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatus

#Region "Field"
        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myColor As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myExist As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myStatus As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' 色
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Color() As String
            Get
                ' Color is free text with no checking; it is compared exactly, so "Black" and
                ' "black" are different colors to Equals.
                Return myColor
            End Get
            Set(ByVal value As String)
                myColor = value
            End Set
        End Property

        ''' <summary>
        ''' 存在
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Exist() As String
            Get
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
        Public Function Copy() As CTonerStatus
            ' Each field is an immutable string, so the new instance shares nothing that could
            ' change under it.
            Dim mySelf As New CTonerStatus
            With mySelf
                .Color = Me.Color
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
        Public Overloads Function Equals(ByVal objInfo As CTonerStatus) As Boolean
            ' Checks Color, Exist and Status in that order and returns False at the first ordinal
            ' mismatch. Nothing as the argument throws rather than yielding False.
            With objInfo
                If Me.Color.Equals(.Color) = False Then
                    Return False
                End If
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
