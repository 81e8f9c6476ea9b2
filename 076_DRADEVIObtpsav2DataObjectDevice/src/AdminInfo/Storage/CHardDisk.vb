' Holds one hard disk's name, size and usage as strings, with Copy for an independent duplicate
' and Equals for comparing all three fields. CHardDiskList stores these entries and relies on
' these two methods when copying or comparing whole lists. Because the sizes are text, no
' arithmetic or unit handling happens here.
Namespace AdminInfo.Storage

    ''' <summary>
    ''' HardDiskを管理するクラス
    ''' 機種依存データ：部品依存
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.Storage")> _
    Public Class CHardDisk

#Region "Field"
        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myName As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private mySize As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myUsed As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' 名称
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' サイズ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Size() As String
            Get
                ' Size is free text, so values with different formatting are different values to
                ' Equals.
                Return mySize
            End Get
            Set(ByVal value As String)
                mySize = value
            End Set
        End Property

        ''' <summary>
        ''' 使用量 (%)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Used() As String
            Get
                ' The usage value is text like the size. "50" and "50.0" compare unequal even
                ' though they read as the same number.
                Return myUsed
            End Get
            Set(ByVal value As String)
                myUsed = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHardDisk
            ' Assigning the three immutable strings gives a copy that is fully independent of this
            ' instance.
            Dim mySelf As New CHardDisk
            With mySelf
                .Name = Me.Name
                .Size = Me.Size
                .Used = Me.Used
            End With
            Return mySelf
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">設定情報インスタンス</param>
        ''' <returns>True:一致 False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CHardDisk) As Boolean
            ' Compares Name, Size and Used in that order and returns False at the first ordinal
            ' difference. A Nothing argument, or a Nothing field on this side, throws rather than
            ' returning False.
            With objInfo
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.Size.Equals(.Size) = False Then
                    Return False
                End If
                If Me.Used.Equals(.Used) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
