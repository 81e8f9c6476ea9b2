' Describes one constraint as a trigger, an execution type string and a target list in an
' XML-serializable data object, with a copy and a comparison over the three. The TYPE_ constants
' name the three known execution types, but Type itself is a plain string. Copy and Equals pass
' the trigger and target list to their own Copy and Equals.
Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' CConstraintsInf Class ()<br/>
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.Constraints")> _
    Public Class CConstraintsInf

        ''' <summary>Xml of TriggerInf</summary>
        Public Property TriggerInf() As CTriggerInf
            Get
                Return Me.myTriggerInf
            End Get
            Set(ByVal value As CTriggerInf)

                Me.myTriggerInf = value
            End Set
        End Property

        ''' <summary>Execution type</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                ' The setter accepts any text, and nothing checks it against TYPE_ActMessage,
                ' TYPE_ActOverwrite or TYPE_NoAction.
                Me.myType = value
            End Set
        End Property

        ''' <summary>List of TargetList</summary>
        Public Property TargetList() As CTargetList
            Get
                Return Me.myTargetList
            End Get
            Set(ByVal value As CTargetList)

                Me.myTargetList = value
            End Set
        End Property

        ''' <summary>ActMessage</summary>
        Public Const TYPE_ActMessage As String = "ActMessage"
        ''' <summary>ActOverwrite</summary>
        Public Const TYPE_ActOverwrite As String = "ActOverwrite"
        ''' <summary>NoAction</summary>
        Public Const TYPE_NoAction As String = "NoAction"


    #Region " Constructor "
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks>
        ''' Initialization of constructor.
        ''' </remarks>
        Public Sub New()

            ' Each reference member gets a fresh object so that Copy and Equals can call into it
            ' on a new instance.
            myTriggerInf = New CTriggerInf
            ' Type starts empty, which matches none of the TYPE_ constants.
            myType = ""
            myTargetList = New CTargetList()

        End Sub
    #End Region

        ''' <summary>　new instance and copy of datas</summary>
        ''' <returns>copied class</returns>
        Public Function Copy() As CConstraintsInf
            Dim objNew As New CConstraintsInf()
            With objNew
                ' Trigger and target list are copied through their own Copy methods. A member set
                ' to Nothing makes this throw NullReferenceException.
                .TriggerInf = Me.TriggerInf.Copy
                .Type = Me.Type
                .TargetList = Me.TargetList.Copy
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
        Public Overloads Function Equals(ByVal objInfo As CConstraintsInf) As Boolean
            ' objInfo must not be Nothing. Members are checked in the order trigger, type, then
            ' target list, and the first mismatch returns False.
            With objInfo

                If Me.TriggerInf.Equals(.TriggerInf) = False Then
                    Return False
                End If
                ' Type is compared as ordinal text, so "actmessage" does not match
                ' TYPE_ActMessage.
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.TargetList.Equals(.TargetList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        Private myTriggerInf As CTriggerInf
        Private myType As String
        Private myTargetList As CTargetList

    End Class
End Namespace
