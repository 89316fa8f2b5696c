' Defines data-contract messages for reporting scanned tags. TagInfoResponse adds a list of
' TagInfo records to the error code and message it gets from CoreMessage. Each TagInfo holds a
' tag's TID, scan time, item number and description, EPC data text and station name. The
' response's ToString builds the one-line text used by its debugger display.
Imports System.Runtime.Serialization
Imports System.ServiceModel
<Serializable(), _
 DataContract(), DebuggerDisplay("{ToString(),nq}")> _
Public Class TagInfoResponse
    Inherits CoreMessage
    ''' <summary>
    ''' Neither constructor fills this, so it can be Nothing; ToString then treats it as an empty
    ''' list.
    ''' </summary>
    <DataMember()> _
    Public TagList As List(Of TagInfo)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal ErrCode As ErrorCode, ByVal ErrMsg As String)
        MyBase.New(ErrCode, ErrMsg)
    End Sub

    Public Overrides Function ToString() As String
        ' With two tags the result reads "v=code, m=message, t=..., t=...". With a Nothing or
        ' empty list only the v and m parts remain.
        Dim RetStr As String = String.Format("v={0}, m={1}", ErrCode, ErrMsg)
        If TagList Is Nothing Then
        Else
            For Each EachTag As TagInfo In TagList
                ' TagInfo does not override ToString, so each entry falls back to Object.ToString,
                ' which gives the type name.
                RetStr &= String.Format(", t={0}", EachTag.ToString)
            Next
        End If
        Return RetStr
    End Function
End Class


<Serializable(), _
 DataContract()> _
Public Class TagInfo

    Private _TagTID As String
    ''' <summary>
    ''' Each property just wraps its backing field. DataMember sits on the property, so
    ''' serialization goes through these accessors.
    ''' </summary>
    <DataMember()> _
    Property TagTID() As String
        Get
            Return _TagTID
        End Get
        Set(ByVal value As String)
            _TagTID = value
        End Set
    End Property

    Private _ScanDate As DateTime
    <DataMember()> _
    Property ScanDate() As DateTime
        Get
            Return _ScanDate
        End Get
        Set(ByVal value As DateTime)
            _ScanDate = value
        End Set
    End Property

    Private _ItemNumber As String
    <DataMember()> _
    Property ItemNumber() As String
        Get
            Return _ItemNumber
        End Get
        Set(ByVal value As String)
            _ItemNumber = value
        End Set
    End Property

    Private _ItemDescription As String
    <DataMember()> _
    Property ItemDescription() As String
        Get
            Return _ItemDescription
        End Get
        Set(ByVal value As String)
            _ItemDescription = value
        End Set
    End Property

    Private _EPCData As String
    <DataMember()> _
    Property EPCData() As String
        Get
            Return _EPCData
        End Get
        Set(ByVal value As String)
            _EPCData = value
        End Set
    End Property


    Private _StationName As String
    <DataMember()> _
    Property StationName() As String
        Get
            Return _StationName
        End Get
        Set(ByVal value As String)
            _StationName = value
        End Set
    End Property

End Class
