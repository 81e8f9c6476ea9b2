' Describes the condition side of a constraint: a type string plus the same value forms as
' CTargetInf (a string, a CValueList, a CValueMinMax and a Long), without a target key or recover
' field. Copy clones the list and the min/max pair and assigns the rest. Equals compares all five
' members in declaration order and returns False at the first difference. CConstraintsInf owns one
' instance and delegates its copying and comparison here.
Namespace Constraints


    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.Constraints")> _
     Public Class CTriggerInf
        '***********************************************************************************************************
        ' 定数 
        '***********************************************************************************************************
        ' <constraint TriggerInf type>
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        ''' <summary>
        ''' These ten constants have the same names and string values as those in CTargetInf, so a
        ''' trigger and a target can carry the same type text.
        ''' </summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
        Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
        Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
        Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"

        '*****************************************************************************************************************
        '* 値セット：
        '*  TriggerInfクラス;type 
        '*****************************************************************************************************************
        ' <所有者 正式名称> ------- constraint TriggerInf(xpath) 
        Private myType As String = ""
        ''' <summary>
        ''' Any text is stored; this class never checks it against the constants above, and Equals
        ''' compares it ordinally.
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        '*****************************************************************************************************************
        '* 値セット：
        '*  valueクラス 
        '*****************************************************************************************************************
        Private myValueStr As String = ""
        ''' <summary>
        ''' Defaults to an empty string, so Equals can call into it without a Nothing check.
        ''' </summary>
        Public Property ValueStr() As String
            Get
                Return myValueStr
            End Get
            Set(ByVal Value As String)
                myValueStr = Value
            End Set
        End Property

        Private myValueList As New CValueList
        ''' <summary>
        ''' Owned CValueList, empty when the trigger is created; Copy gives the copy its own clone
        ''' rather than sharing this list.
        ''' </summary>
        Public Property ValueList() As CValueList
            Get
                Return myValueList
            End Get
            Set(ByVal Value As CValueList)
                myValueList = Value
            End Set
        End Property

        Private myValueMinMax As New CValueMinMax
        ''' <summary>
        ''' Min and Max start at 0 in a new trigger.
        ''' </summary>
        Public Property ValueMinMax() As CValueMinMax
            Get
                Return myValueMinMax
            End Get
            Set(ByVal Value As CValueMinMax)
                myValueMinMax = Value
            End Set
        End Property

        Private myValueInt As Long = 0
        ''' <summary>
        ''' A Long value with default 0, compared numerically in Equals.
        ''' </summary>
        Public Property ValueInt() As Long
            Get
                Return myValueInt
            End Get
            Set(ByVal Value As Long)
                myValueInt = Value
            End Set
        End Property


        '*****************************************************************************************************************
        '* コンストラクター：CTriggerInf
        '*****************************************************************************************************************
        Public Sub New()
            MyBase.New()
        End Sub

        '*****************************************************************************************************************
        '* 関数名     : Copy
        '* 戻り値     : 自クラスの複製
        '* 機能       : クラスの複製
        '*****************************************************************************************************************
        Public Function Copy() As CTriggerInf
            '-- Local Data--
            Dim tmpInfo As New CTriggerInf
            '-- Copy Function --
            With tmpInfo
                .Type = Type
                .ValueStr = ValueStr
                ' Both Copy calls produce new objects, so adding a value to the copy's ValueList
                ' leaves the source trigger's list at its original count.
                .ValueList = ValueList.Copy
                .ValueMinMax = ValueMinMax.Copy
                .ValueInt = ValueInt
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
        Public Overloads Function Equals(ByVal objInfo As CTriggerInf) As Boolean
            '-- Local Data--
            Dim tmpInfo As CTriggerInf
            '-- Check the equality --
            tmpInfo = objInfo
            ' objInfo must refer to an object, because the With block reads each of its members.
            With tmpInfo
                If Not Type.Equals(.Type) Then Return False
                If Not ValueStr.Equals(.ValueStr) Then Return False
                ' The lists must match in length and in element order: a trigger with values [X,
                ' Y] differs from one with [Y, X].
                If Not ValueList.Equals(.ValueList) Then Return False
                If Not ValueMinMax.Equals(.ValueMinMax) Then Return False
                ' ValueInt is compared even when Type uses another value form, so an unused
                ' ValueInt of 1 against 0 still makes the triggers unequal.
                If Not ValueInt.Equals(.ValueInt) Then Return False
            End With
            '-- Equals Function End --
            Return True
            '-- -- -- -- -- -- -- --
        End Function

    End Class
End Namespace
