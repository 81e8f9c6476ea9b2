' Describes one constraint: a trigger (CTriggerInf), a type string and a list of targets
' (CTargetList). The three TYPE_ constants name type values for this class, though the Type
' property accepts any string. Copy duplicates the trigger and the target list through their own
' Copy methods. Equals compares trigger, type and targets in that order, so an entry made with
' Copy matches its source.
Namespace Constraints


    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.Constraints")> _
    Public Class CConstraintsInf

        '***********************************************************************************************************
        ' 定数 
        '***********************************************************************************************************
        ' <constraint type>
        Public Const TYPE_ActMessage As String = "ActMessage"
        Public Const TYPE_ActOverwrite As String = "ActOverwrite"
        Public Const TYPE_NoAction As String = "NoAction"
        '***********************************************************************************************************
        ' 値セット：value
        '***********************************************************************************************************
        Private myTriggerInf As New CTriggerInf
        ''' <summary>
        ''' Starts as a new CTriggerInf whose Type and ValueStr are empty and whose numeric values
        ''' are 0.
        ''' </summary>
        Public Property TriggerInf() As CTriggerInf
            Get
                Return myTriggerInf
            End Get
            Set(ByVal Value As CTriggerInf)
                myTriggerInf = Value
            End Set
        End Property

        ' <constraint type> ------- constraint type(xpath)
        Private myType As String = ""
        ''' <summary>
        ''' Any text is stored; nothing here checks it against TYPE_ActMessage, TYPE_ActOverwrite or
        ''' TYPE_NoAction. Equals compares it ordinally, so "actmessage" does not match
        ''' TYPE_ActMessage.
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property


        ' <target List/或いは複数> ------- constraint target(xpathノード)
        Private myTargetList As New CTargetList
        ''' <summary>
        ''' Owned list of CTargetInf entries, empty on construction.
        ''' </summary>
        Public Property TargetList() As CTargetList
            Get
                Return myTargetList
            End Get
            Set(ByVal Value As CTargetList)
                myTargetList = Value
            End Set
        End Property

        '*****************************************************************************************************************
        '* コンストラクター：CConstraintsInf
        '*****************************************************************************************************************
        Public Sub New()
            MyBase.New()
        End Sub

        '*****************************************************************************************************************
        '* 関数名     : Copy
        '* 戻り値     : 自クラスの複製
        '* 機能       : クラスの複製
        '*****************************************************************************************************************
        Public Function Copy() As CConstraintsInf
            '-- Local Data--
            Dim tmpInfo As New CConstraintsInf

            '-- Copy Function --
            With tmpInfo
                ' The trigger and the target list are copied deeply; Type is an immutable string
                ' and is simply assigned.
                .TriggerInf = TriggerInf.Copy()
                .Type = Type
                .TargetList = TargetList.Copy()
            End With
            '-- Copy Function End --
            Return tmpInfo
            '-- -- -- -- -- -- -- --
        End Function
        '*****************************************************************************************************************
        '* 関数名     : Equals
        '* 戻り値     : True..  objInfoと自クラスは等しい
        '              : False... objInfoと自クラスは異なる
        '* 機能       : 任意クラスと自クラスの同値確認
        '*****************************************************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CConstraintsInf) As Boolean
            '-- Local Data--
            Dim tmpInfo As CConstraintsInf

            '-- Check the equality --
            tmpInfo = objInfo
            With tmpInfo
                ' Delegates first to CTriggerInf.Equals, which compares all of the trigger's
                ' values, so two constraints with the same Type and targets but a different
                ' trigger ValueInt are unequal. objInfo must not be Nothing.
                If Not TriggerInf.Equals(.TriggerInf) Then Return False
                If Not Type.Equals(.Type) Then Return False
                If Not TargetList.Equals(.TargetList) Then Return False
            End With
            '-- Equals Function End --
            Return True
            '-- -- -- -- -- -- -- --
        End Function
    End Class
End Namespace
