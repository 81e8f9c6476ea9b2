' Holds the same three members as CConstraintsData (trigger key, XML version and constraint list)
' under its own type name in the DataObjectV62.Device.Constraints XML namespace. Copy rebuilds the
' version and the list through their Copy methods, so the result shares no mutable object with the
' source. Equals compares the three members in the same order Copy sets them.
Namespace Constraints


    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.Constraints")> _
    Public Class CConstraintsDataInf

        '*****************************************************************************************************************
        '* コンストラクター：CConstraintsDataInf
        '*****************************************************************************************************************
        Public Sub New()
            MyBase.New()
        End Sub

        '***********************************************************************************************************
        ' 値セット：value
        '***********************************************************************************************************
        Private myTriggerKey As String = "CCommonVersion"
        ''' <summary>
        ''' Defaults to "CCommonVersion", the same starting key as CConstraintsData.
        ''' </summary>
        Public Property TriggerKey() As String
            Get
                Return myTriggerKey
            End Get
            Set(ByVal Value As String)
                myTriggerKey = Value
            End Set
        End Property
        Private myXmlVersion As New CXmlVersion
        ''' <summary>
        ''' Created with the instance, so a new object starts at Major 0, Minor 0.
        ''' </summary>
        Public Property XmlVersion() As CXmlVersion
            Get
                Return myXmlVersion
            End Get
            Set(ByVal Value As CXmlVersion)
                myXmlVersion = Value
            End Set
        End Property
        Private myConstraintsList As New CConstraintsList
        ''' <summary>
        ''' Starts as an empty list whose entries are CConstraintsInf objects.
        ''' </summary>
        Public Property ConstraintsList() As CConstraintsList
            Get
                Return myConstraintsList
            End Get
            Set(ByVal Value As CConstraintsList)
                myConstraintsList = Value
            End Set
        End Property
        '*****************************************************************************************************************
        '* 関数名     : Copy
        '* 戻り値     : 自クラスの複製
        '* 機能       : クラスの複製
        '*****************************************************************************************************************
        Public Function Copy() As CConstraintsDataInf
            '-- Local Data--
            Dim tmpInfo As New CConstraintsDataInf

            '-- Copy Function --
            With tmpInfo
                .TriggerKey = TriggerKey
                ' XmlVersion.Copy and ConstraintsList.Copy give new objects; with plain assignment
                ' both instances would share one list, and an Add through either would show in
                ' both.
                .XmlVersion = XmlVersion.Copy()
                .ConstraintsList = ConstraintsList.Copy()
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
        Public Overloads Function Equals(ByVal objInfo As CConstraintsDataInf) As Boolean
            '-- Local Data--
            Dim tmpInfo As CConstraintsDataInf
            '-- Check the equality --
            tmpInfo = objInfo
            ' objInfo must refer to an object. Example: this instance has key "CCommonVersion" and
            ' a list of 2, the other has the same key and version and a list of 3; the key and
            ' version checks pass and the list check returns False on the count.
            With tmpInfo
                If Not TriggerKey.Equals(.TriggerKey) Then Return False
                If Not XmlVersion.Equals(.XmlVersion) Then Return False
                If Not ConstraintsList.Equals(.ConstraintsList) Then Return False
            End With
            '-- Equals Function End --
            Return True
            '-- -- -- -- -- -- -- --
        End Function
    End Class
End Namespace
