Imports System.Runtime.Serialization


''' <summary>
''' Response object used to indicate the result of executing a TagSerials call
''' </summary>
''' <remarks>
''' </remarks>
<Serializable(), DataContract()>
Public Class TagInitialization
    ''' <summary>
    ''' Observation object that holds the information regarding the call
    ''' </summary>
    ''' <remarks></remarks>
    <DataMember(IsRequired:=True, Order:=0)>
    Public Obsv As Observation

    ''' <summary>
    ''' Order fixes the serialization sequence as Obsv then Status. IsRequired makes
    ''' deserialization fail when either member is absent.
    ''' </summary>
    <DataMember(IsRequired:=True, Order:=1)>
    Public Status As String

    ''' <summary>
    ''' Default constructor.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Constructs an instance with the given parameters
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal TimeStamp As DateTime,
                   ByVal TagObsv As Observation,
                   ByVal Stat As String)
        MyBase.New()
        ' Both values are stored as given, Nothing included.
        Obsv = TagObsv
        Status = Stat
    End Sub
End Class
