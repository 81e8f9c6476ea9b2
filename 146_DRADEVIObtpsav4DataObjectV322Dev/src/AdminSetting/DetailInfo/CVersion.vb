' Holds one entry of a device version list as a name and a code string, serialized under the type
' name Version. Copy duplicates both strings into a new instance, and Equals compares them as
' text.
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' 機器の情報のバージョン情報ノードに対応
    ''' </summary>
    ''' <remarks>バージョン情報の解釈はサーバー固有であり、クラスでの解釈は行わない</remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Version")> _
    Public Class CVersion

        Private myName As String = ""
        ''' <summary>機器のバージョンの名前</summary>
        ''' <value>[String] 機器のバージョンの名前</value>
        ''' <returns>[String] 機器のバージョンの名前</returns>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Private myCode As String = ""
        ''' <summary>機器のバージョンの版数</summary>
        ''' <value>[String] 機器のバージョンの版数</value>
        ''' <returns>[String] 機器のバージョンの版数</returns>
        Public Property Code() As String
            Get
                Return myCode
            End Get
            Set(ByVal Value As String)
                myCode = Value
            End Set
        End Property

        Public Function Copy() As CVersion

            Dim instance As New CVersion

            With instance
                .Name = Me.Name
                .Code = Me.Code
            End With

            Return instance
        End Function

        ''' <summary>
        ''' The comparison is ordinal text, not numeric, so the codes "1.10" and "1.1" are unequal;
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CVersion) As Boolean
            With objInfo
                If (Me.Name.Equals(.Name) = False) Then
                    Return False
                End If
                If (Me.Code.Equals(.Code) = False) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
End Namespace
