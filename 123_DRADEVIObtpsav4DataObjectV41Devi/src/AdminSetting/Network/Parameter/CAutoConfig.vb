' Holds one auto-configuration entry (index, name and an enable switch) as XML-serializable
' strings, with IsEnable as an XmlIgnore Boolean view of the switch. The constructor fills each
' field, and Copy duplicates the three strings. Equals compares them in order with ordinal string
' comparison.
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' オートコンフィグ設定情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="AutoConfig")> _
    Public Class CAutoConfig
        Private myIndex As String
        Private myName As String
        ''' <summary>
        ''' Holds Boolean text such as "True" or "False", which IsEnable converts implicitly in both
        ''' directions.
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' indexプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        Public Property Index() As String
            Get
                Return (myIndex)
            End Get

            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Nameプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        Public Property Name() As String
            Get
                Return (myName)
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Enableプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクト生成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Non-Nothing defaults let Equals call String.Equals on each field of a new entry, and
            ' Enable starts as "False".
            myIndex = ""
            myName = ""
            myEnable = "False"
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>生成オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoConfig
            Dim objInfo As CAutoConfig = New CAutoConfig()

            With objInfo
                .Index = Me.Index
                .Name = Me.Name
                .Enable = Me.Enable
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' オブジェクト比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果(True:等しい,False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoConfig) As Boolean
            With objInfo
                ' objInfo must not be Nothing. The comparisons are exact, so an Enable of "True"
                ' differs from "true" even though IsEnable reads both as True.
                If Not Me.Index.Equals(.Index) Then
                    Return (False)
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return (False)
                End If
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

        ''' <summary>
        ''' Enableプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値(True:有効,False:無効)</returns>
        ''' <remarks>プロパティ値の内部データはSystem.String形式で保持します</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Uses implicit String-to-Boolean conversion: "True" gives True, "False" gives
                ' False, and a numeric string gives True unless it is zero. Other text throws
                ' InvalidCastException.
                Return (myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False".
                myEnable = Value
            End Set
        End Property

    End Class

End Namespace
