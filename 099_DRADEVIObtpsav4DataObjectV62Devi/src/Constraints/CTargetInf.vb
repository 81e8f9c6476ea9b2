' Describes one constraint target: a key, a type string, several value forms side by side (a
' string, a list of values, a min/max pair and a Long) and a recover string. The ten
' TYPE_CONSTRAINT_TYPE_ constants name type values; nothing in this class reads Type to decide
' which value form applies. Copy deep-copies the value list and the min/max pair and assigns the
' rest. Equals compares all seven members, so every value form counts toward equality whatever the
' Type.
Namespace Constraints


    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.Constraints")> _
    Public Class CTargetInf

        '***********************************************************************************************************
        ' 定数 
        '***********************************************************************************************************
        ' <constraint TargetInf type>
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        ''' <summary>
        ''' The constant values repeat their own names and are identical to the TYPE_ constants of
        ''' CTriggerInf, so a Type string set from either class compares equal under Equals.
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


        Private myTargetKey As String = ""
        ''' <summary>
        ''' TargetKey starts empty and is the first member Equals checks.
        ''' </summary>
        Public Property TargetKey() As String
            Get
                Return myTargetKey
            End Get
            Set(ByVal Value As String)
                myTargetKey = Value
            End Set
        End Property

        '*****************************************************************************************************************
        '* 値セット：
        '*  TargetInfクラス;type 
        '*****************************************************************************************************************
        ' <所有者 正式名称> ------- constraint TargetInf(xpath) 
        Private myType As String = ""
        ''' <summary>
        ''' Any text is stored as given; this class never checks it against the TYPE_ constants.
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
        ''' ValueStr, ValueList, ValueMinMax and ValueInt exist side by side, and each keeps its own
        ''' default (empty string, empty list, 0 and 0, 0) when unused.
        ''' </summary>
        Public Property ValueStr() As String
            Get
                Return myValueStr
            End Get
            Set(ByVal Value As String)
                myValueStr = Value
            End Set
        End Property
        ' <value List/或いは複数> 
        Private myValueList As New CValueList
        Public Property ValueList() As CValueList
            Get
                Return myValueList
            End Get
            Set(ByVal Value As CValueList)
                myValueList = Value
            End Set
        End Property

        ' <value Min/Max>
        Private myValueMinMax As New CValueMinMax
        ''' <summary>
        ''' Created with the instance, so ValueMinMax.Min and Max read 0 until set.
        ''' </summary>
        Public Property ValueMinMax() As CValueMinMax
            Get
                Return myValueMinMax
            End Get
            Set(ByVal Value As CValueMinMax)
                myValueMinMax = Value
            End Set
        End Property

        ' <value/Integer> ------- constraint TargetInf(xpath) 
        Private myValueInt As Long = 0
        ''' <summary>
        ''' A Long, so the default is 0 rather than empty; Equals compares it numerically.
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
        '* 値セット：Recover
        '*****************************************************************************************************************             
        Private myRecover As String = ""
        ''' <summary>
        ''' Stored and compared like the other strings; it is the last member Equals checks.
        ''' </summary>
        Public Property Recover() As String
            Get
                Return myRecover
            End Get
            Set(ByVal Value As String)
                myRecover = Value
            End Set
        End Property

        '*****************************************************************************************************************
        '* コンストラクター：CTargetInf
        '*****************************************************************************************************************
        Public Sub New()
            MyBase.New()
        End Sub

        '*****************************************************************************************************************
        '* 関数名     : Copy
        '* 戻り値     : 自クラスの複製
        '* 機能       : クラスの複製
        '*****************************************************************************************************************
        Public Function Copy() As CTargetInf
            '-- Local Data--
            Dim tmpInfo As New CTargetInf
            '-- Copy Function --
            With tmpInfo
                .TargetKey = TargetKey
                .Type = Type
                .ValueStr = ValueStr
                ' ValueList.Copy and ValueMinMax.Copy return new objects, so a later Add to the
                ' copy's value list or a new Min on the copy leaves this target unchanged. The
                ' string and Long members are simply assigned.
                .ValueList = ValueList.Copy
                .ValueMinMax = ValueMinMax.Copy
                .ValueInt = ValueInt
                .Recover = Recover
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
        Public Overloads Function Equals(ByVal objInfo As CTargetInf) As Boolean
            '-- Local Data--
            Dim tmpInfo As CTargetInf
            '-- Check the equality --
            tmpInfo = objInfo
            ' objInfo must not be Nothing, and neither may this instance's string or object
            ' members, since Equals is called on each.
            With tmpInfo
                If Not TargetKey.Equals(.TargetKey) Then Return False
                If Not Type.Equals(.Type) Then Return False
                If Not ValueStr.Equals(.ValueStr) Then Return False
                ' Compares the value lists by count and then entry by entry at the same index, so
                ' order matters.
                If Not ValueList.Equals(.ValueList) Then Return False
                If Not ValueMinMax.Equals(.ValueMinMax) Then Return False
                ' Long.Equals compares values: two targets that match in every other member but
                ' have ValueInt 0 and 5 are unequal, even if their Type uses only ValueStr.
                If Not ValueInt.Equals(.ValueInt) Then Return False
                If Not Recover.Equals(.Recover) Then Return False
            End With
            '-- Equals Function End --
            Return True
            '-- -- -- -- -- -- -- --
        End Function
    End Class
End Namespace
