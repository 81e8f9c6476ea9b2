' Holds a trigger key, an XmlVersion and a list of constraints as one XML-serializable data
' object, with a copy and a comparison over all three. The constructor fills every member, so a
' fresh instance can be copied or compared straight away. Copy and Equals pass the version and the
' list to those types' own Copy and Equals.
Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' CConstraintsDataInf Class ()<br/>
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.Constraints")> _
    Public Class CConstraintsDataInf

        ''' <summary>target containing message name</summary>
        Public Property TriggerKey() As String
            Get
                Return Me.myTriggerKey
            End Get
            Set(ByVal value As String)
                Me.myTriggerKey = value
            End Set
        End Property

        ''' <summary>XmlVersion</summary>
        Public Property XmlVersion() As CXmlVersion
            Get
                Return Me.myXmlVersion
            End Get
            Set(ByVal value As CXmlVersion)

                Me.myXmlVersion = value
            End Set
        End Property

        ''' <summary>List of Constraints</summary>
        Public Property ConstraintsList() As CConstraintsList
            Get
                Return Me.myConstraintsList
            End Get
            Set(ByVal value As CConstraintsList)

                Me.myConstraintsList = value
            End Set
        End Property

    #Region " Constructor "
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks>
        ''' Initialization of constructor.
        ''' </remarks>
        Public Sub New()

            ' TriggerKey starts as the text "CCommonVersion", so a new instance does not compare
            ' equal to one whose key was left empty.
            TriggerKey = "CCommonVersion"
            myXmlVersion = New CXmlVersion
            myConstraintsList = New CConstraintsList()
        End Sub
    #End Region

        ''' <summary>　new instance and copy of datas</summary>
        ''' <returns>copied class</returns>
        Public Function Copy() As CConstraintsDataInf
            Dim objNew As New CConstraintsDataInf()
            With objNew
                .TriggerKey = Me.TriggerKey
                ' If XmlVersion or ConstraintsList was set to Nothing through its property, Copy
                ' throws NullReferenceException here.
                .XmlVersion = Me.XmlVersion.Copy
                .ConstraintsList = Me.ConstraintsList.Copy
            End With
            Return objNew
        End Function

        ''' <summary>
        '''　objInfo を判別する事により比較の一致を判別します。<br/>
        '''　判別に使用する項目：<br/>
        '''　・<br/>
        ''' </summary>
        ''' <param name="objInfo">比較されるオブジェクト</param>
        ''' <returns>
        ''' True  : 一致<br/>
        ''' False : 不一致
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CConstraintsDataInf) As Boolean
            ' objInfo must not be Nothing. TriggerKey is compared first as ordinal text, then
            ' XmlVersion, then the list, and the first mismatch returns False.
            With objInfo

                If Me.TriggerKey.Equals(.TriggerKey) = False Then
                    Return False
                End If
                If Me.XmlVersion.Equals(.XmlVersion) = False Then
                    Return False
                End If
                If Me.ConstraintsList.Equals(.ConstraintsList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


        ''' <summary>
        ''' These are the backing fields for the three properties, and the constructor assigns all
        ''' of them.
        ''' </summary>
        Private myTriggerKey As String
        Private myXmlVersion As CXmlVersion
        Private myConstraintsList As CConstraintsList

    End Class
End Namespace
