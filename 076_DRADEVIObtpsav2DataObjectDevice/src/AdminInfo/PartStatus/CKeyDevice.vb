' Holds one key device's type, status and installed value as strings and supports duplicating and
' comparing them. Copy and Equals cover the same three fields, so a new field must be added to
' both, or copies will lose it and comparisons will ignore it. The XmlType attribute fixes the XML
' namespace used when System.Xml.Serialization writes the public properties.
Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' キーデバイス状況情報を管理するクラス
    ''' 機種依存データ：部品依存
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.PartStatus")> _
    Public Class CKeyDevice

#Region "Field"
        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myType As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myStatus As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myInstalled As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' 種類
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                ' Stored as given with no validation; the empty-string start value lets a new
                ' instance be compared without error.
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

        ''' <summary>
        ''' インストール
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Installed() As String
            Get
                ' Installed is text like the other fields, so "1" and "01" count as different
                ' values in Equals.
                Return myInstalled
            End Get
            Set(ByVal value As String)
                myInstalled = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CKeyDevice
            ' Strings cannot be changed in place, so assigning them field by field gives a copy
            ' that shares nothing mutable with this instance.
            Dim mySelf As New CKeyDevice
            With mySelf
                .Type = Me.Type
                .Status = Me.Status
                .Installed = Me.Installed
            End With
            Return mySelf
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">設定情報インスタンス</param>
        ''' <returns>True:一致 False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CKeyDevice) As Boolean
            ' Compares Type, Status and Installed in that order and returns False at the first
            ' ordinal mismatch. Nothing as the argument, or a Nothing field on this side, throws
            ' rather than returning False.
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Status.Equals(.Status) = False Then
                    Return False
                End If
                If Me.Installed.Equals(.Installed) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
