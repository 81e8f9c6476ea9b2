' Represents one constraint entry made of a trigger, an action type and a list of targets, with
' Copy and Equals that pass through to the trigger's and target list's own methods. The class
' declares three TYPE_ constant texts for the Type field, which starts empty and so matches none
' of them.
Namespace Constraints
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Constraints")> Public Class CConstraintsInf
        Public Const TYPE_ActMessage As String = "ActMessage"     'メッセージ
        Public Const TYPE_ActOverwrite As String = "ActOverwrite"  'overwrite
        Public Const TYPE_NoAction As String = "NoAction"     '連動しない

        '【XML Tag】"TriggerInf"
        Private myTriggerInf As CTriggerInf = New CTriggerInf
        '【XML Tag】"Type"
        Private myType As String = ""
        '【XML Tag】"TargetList"
        Private myTargetList As CTargetList = New CTargetList

        Public Property TriggerInf() As CTriggerInf
            Get
                Return myTriggerInf
            End Get
            Set(ByVal Value As CTriggerInf)
                myTriggerInf = Value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property TargetList() As CTargetList
            Get
                Return myTargetList
            End Get
            Set(ByVal Value As CTargetList)
                myTargetList = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CConstraintsInf
            Dim obj As New CConstraintsInf
            With obj
                ' The trigger and the target list go through their Copy methods, while Type is a
                ' string and needs no copy, since .NET strings are immutable.
                .TriggerInf = Me.TriggerInf.Copy
                .Type = Me.Type
                .TargetList = Me.TargetList.Copy
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Compares the trigger, then Type as exact text, then the targets, returning False at the
        ''' first mismatch; the argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConstraintsInf) As Boolean
            With objInfo
                If Not (TriggerInf.Equals(.TriggerInf)) Then Return False
                If Not (Type.Equals(.Type)) Then Return False
                If Not (TargetList.Equals(.TargetList)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class
End Namespace

