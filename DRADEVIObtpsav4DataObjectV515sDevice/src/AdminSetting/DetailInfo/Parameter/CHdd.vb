' Records whether a hard disk is fitted and its capacity, both as strings for XML serialization,
' and adds a Boolean view of the fitted flag that is kept out of the XML. The fields start empty
' through their initializers, so the constructor has nothing to do. Copy and Equals handle the two
' strings exactly as stored. IsInstalled converts between that text and Boolean, and reading it
' can rewrite the stored text.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>Hdd(V4_1_0 MF-PF)</summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CHdd

        Private myInstalled As String = ""
        Private myCapacity As String = ""

        ''' <summary>HDD搭載有無</summary>
        Public Property Installed() As String
            Get
                Return Me.myInstalled
            End Get
            Set(ByVal value As String)
                Me.myInstalled = value
            End Set
        End Property

        ''' <summary>HDD容量</summary>
        Public Property Capacity() As String
            Get
                Return Me.myCapacity
            End Get
            Set(ByVal value As String)
                Me.myCapacity = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CHdd : 複製されたオブジェクト</returns>
        Public Function Copy() As CHdd
            Dim thisObj As CHdd = New CHdd
            With thisObj
                .Installed = Me.Installed
                .Capacity = Me.Capacity
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CHdd) As Boolean
            ' Installed and Capacity are compared as ordinal, case-sensitive text, so "True"
            ' against "true" returns False even though IsInstalled reads both as True.
            With objInfo
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.Capacity.Equals(.Capacity) Then Return False
            End With
            Return True
        End Function

        ''' <summary>HDD搭載有無Bool型</summary>
        <XmlIgnore()> _
        Public Property IsInstalled() As Boolean
            Get
                Dim flag As Boolean = New Boolean
                ' Boolean.TryParse accepts "True" or "False" in any letter case. Anything else,
                ' including empty text or Nothing, is replaced by "False". An object holding ""
                ' therefore reports Installed = "False" after IsInstalled is read once, and it no
                ' longer Equals a copy made before that read.
                If Boolean.TryParse(Me.myInstalled, flag) = False Then
                    Me.myInstalled = Boolean.FalseString
                End If
                ' The string field is converted to Boolean implicitly. At this point it holds text
                ' that TryParse accepted, so "true" gives True.
                Return Me.myInstalled
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean converts implicitly to "True" or "False", which is what Installed
                ' then returns and what is serialized.
                Me.myInstalled = value
            End Set
        End Property

    End Class

End Namespace
