' Records whether one optional device function is enabled, as a function code and a status string,
' and provides a typed list that holds several such records. A new record has an empty code and
' the status Status_Unidentifed. IsEnable reduces the status to True or False. The record and the
' list each offer Copy and an element-wise Equals, and the list's methods call the record's
' methods for each element.
Namespace AdminInfo.EnableFunctionInfo

    ''' <summary>
    ''' The XML type name is fixed as "FunctionStatus", so the serialized name does not follow the
    ''' class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="FunctionStatus")> _
    Public Class CFunctionStatus

#Region " メンバー変数 "
        Private myFunctionCode As String = ""
        ''' <summary>
        ''' This field has no initializer because the constructor sets it to Status_Unidentifed.
        ''' </summary>
        Private myStatus As String

#End Region

#Region " 定数 "

        ''' <summary>
        ''' These are the known status values. Status is a free string and the setter accepts any
        ''' text, but only Status_Enable makes IsEnable return True.
        ''' </summary>
        Public Const Status_WaitReboot As String = "WaitReboot"
        Public Const Status_Enable As String = "Enable"
        Public Const Status_Disable As String = "Disable"
        Public Const Status_NotSupported As String = "NotSupported"
        Public Const Status_Unidentifed As String = "Unidentifed"

        ''' <summary>
        ''' FunctionCode values that callers can compare against. Nothing in this class checks
        ''' FunctionCode against them.
        ''' </summary>
        Public Const FunctionCode_FEK1 As String = "LK-101"
        Public Const FunctionCode_FEK2 As String = "LK-102"
        Public Const FunctionCode_FEK3 As String = "LK-103"


#End Region

#Region " プロパティ "
        Public Property FunctionCode() As String
            Get
                Return Me.myFunctionCode
            End Get
            Set(ByVal Value As String)
                Me.myFunctionCode = Value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return Me.myStatus
            End Get
            Set(ByVal Value As String)
                Me.myStatus = Value
            End Set
        End Property
#End Region

        Public Sub New()
            Me.myStatus = Status_Unidentifed
        End Sub

#Region " Publicメソッド "

        Public Function Copy() As CFunctionStatus
            Dim objRet As New CFunctionStatus

            objRet.FunctionCode = Me.FunctionCode
            objRet.Status = Me.Status

            Return objRet
        End Function


        ''' <summary>
        ''' Compares FunctionCode and then Status by ordinal string equality. objInfo must not be
        ''' Nothing. A Nothing Status on objInfo gives False, but a Nothing Status on this instance
        ''' makes the call fail.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFunctionStatus) As Boolean

            With objInfo
                If Not Me.FunctionCode.Equals(.FunctionCode) Then
                    Return False
                End If
                If Not Me.Status.Equals(.Status) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

        ''' <summary>
        ''' Case-sensitive match against Status_Enable. "Enable" gives True, while "enable",
        ''' "WaitReboot", "" and Nothing all give False.
        ''' </summary>
        Public ReadOnly Property IsEnable() As Boolean
            Get
                If Me.Status Is Nothing Then
                    Return False
                Else
                    If Status_Enable.Equals(Me.Status) Then
                        Return True
                    End If
                    Return False
                End If
            End Get
        End Property

    End Class


    ''' <summary>
    ''' A typed wrapper over CollectionBase. XmlSerializer reads and writes the list through the
    ''' typed Add and the default Item indexer.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="FunctionStatusList")> _
    Public Class CFunctionStatusList
        Inherits CollectionBase

#Region " プロパティ "

        Default Public Property Item(ByVal index As Integer) As CFunctionStatus
            Get
                Return CType(List.Item(index), CFunctionStatus)
            End Get
            Set(ByVal Value As CFunctionStatus)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region " メソッド "
        ''' <summary>
        ''' Returns the position where the item was stored, for example 0 for the first Add on an
        ''' empty list.
        ''' </summary>
        Public Function Add(ByVal value As CFunctionStatus) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through the inner list, which uses Object.Equals.
        ''' CFunctionStatus does not override Object.Equals, so these methods find only the same
        ''' instance and not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CFunctionStatus) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CFunctionStatus)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CFunctionStatus)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFunctionStatus) As Boolean
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' Each element is copied with CFunctionStatus.Copy, so the new list holds new records in
        ''' the same order. An empty list gives an empty list.
        ''' </summary>
        Public Function Copy() As CFunctionStatusList
            Dim retObj As New CFunctionStatusList
            For i As Integer = 0 To Me.Count - 1
                retObj.Add(Me.Item(i).Copy())
            Next

            Return retObj
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count, then compares position by position. So
        ''' [A, B] against [B, A] is False even though both lists hold the same records.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFunctionStatusList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True

        End Function
#End Region

    End Class

End Namespace
