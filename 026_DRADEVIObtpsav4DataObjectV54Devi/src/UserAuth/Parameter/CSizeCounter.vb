' Holds a size code and its count, both as strings, in an XML-serializable data object with Copy
' and an Equals overload that compares the two fields as text. The constructor sets both to empty
' strings so a new instance can be copied and compared without a null dereference.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    ''' <summary>
    ''' SizeCounter情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CSizeCounter

        Private mySizeCode As String
        ''' <summary>
        ''' Kept as a string and never parsed in this class, so "10" and "010" are distinct values.
        ''' </summary>
        Private myCount As String

        ''' <summary>
        '''  Get/Setプロパティ：SizeCode <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>SizeCode</returns>
        ''' <remarks></remarks>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：Count <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>Count</returns>
        ''' <remarks></remarks>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        ''' <summary>
        ''' SizeCounter情報クラスの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            mySizeCode = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' SizeCounter情報クラスの内容を複製する
        ''' </summary>
        ''' <returns>SizeCounter情報クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSizeCounter

            ' Strings are immutable, so assigning both references gives a fully independent copy.
            Dim objSizeCounter As New CSizeCounter

            With objSizeCounter

                .SizeCode = Me.SizeCode
                .Count = Me.Count

            End With

            Return objSizeCounter

        End Function

        ''' <summary>
        ''' SizeCounter情報クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較SizeCounter情報クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounter) As Boolean

            ' objInfo must not be Nothing, and neither property here may be Nothing, or Equals
            ' throws instead of returning False.
            With objInfo

                ' Returns at the first mismatch. String.Equals compares ordinally and is
                ' case-sensitive.
                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                End If

                If Not Me.Count.Equals(.Count) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class
End Namespace
