Imports RenleTro.RFID.EPCglobal.TDS


''' <summary>
''' The public fields and the underscore properties are independent. Only the properties read
''' and write MivivioSGTIN, using the same bit layout as the Tag96SGTIN serial field.
''' </summary>
Public Class TagSerial
    Inherits CoreMessage
    Public Company As UInt64
    Public ItemReference As UInt64

    Public FilterValue As Integer
    Public GTIN_SerialNumber As UInt64
    Public Plant As Integer
    Public Line As Integer
    Public Year As Integer
    Public RunDate As DateTime
    Public DOY As Integer
    Public SerialNumber As Integer
    ''' <summary>
    ''' Each instance gets its own 38-bit set, with bit 37 as the highest. Every bit range below
    ''' depends on that width.
    ''' </summary>
    Public MivivioSGTIN As New EPCBitSet(38)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal ErrCode As ErrorCode, ByVal ErrMsg As String)
        MyBase.New(ErrCode, ErrMsg)
    End Sub

    Public Property _Plant As UInt16
        Get
            Return CType(MivivioSGTIN.GetBits(37, 35), UInt16)
        End Get
        Set(ByVal value As UInt16)
            MivivioSGTIN.SetBits(37, 35, CType(value, Byte))
        End Set
    End Property

    Public Property _Line As UInt16
        Get
            Return CType(MivivioSGTIN.GetBits(34, 32), UInt16)
        End Get
        Set(ByVal value As UInt16)
            MivivioSGTIN.SetBits(34, 32, CType(value, Byte))
        End Set
    End Property

    Public Property _Year As UInt16
        Get
            Return CType(MivivioSGTIN.GetBits(31, 25), UInt16)
        End Get
        Set(ByVal value As UInt16)
            ' Year is stored as an offset in seven bits, so 0 to 127. Values above 255 make the
            ' Byte conversion throw an OverflowException.
            MivivioSGTIN.SetBits(31, 25, CType(value, Byte))
        End Set
    End Property

    Public Property _DOY As UInt16
        Get
            Return CType(MivivioSGTIN.GetBits(24, 16), UInt16)
        End Get
        Set(ByVal value As UInt16)
            ' Day of year needs nine bits to reach 366, so the value is passed without a Byte
            ' conversion.
            MivivioSGTIN.SetBits(24, 16, value)
        End Set
    End Property

    Public Property _SerNbr As UInt32
        Get
            Return CType(MivivioSGTIN.GetBits(15, 0), UInt32)
        End Get
        Set(ByVal value As UInt32)
            MivivioSGTIN.SetBits(15, 0, value)
        End Set
    End Property
    ''' <summary>
    ''' Writing this replaces every packed field above at once. For example, plant 1 with all else
    ''' zero sets only bit 35, giving 34359738368.
    ''' </summary>
    Public Property _STGINSN As UInt64
        Get
            Return CULng(MivivioSGTIN.GetBits(37, 0))
        End Get
        Set(ByVal value As UInt64)
            MivivioSGTIN.SetBits(37, 0, value)
        End Set
    End Property

    Public Property _RunDate() As DateTime
        Get
            ' The year offset is added back to 2021. AddDays gets DOY minus 1, so day 1 stays on
            ' January 1 of that year.
            Return New DateTime(_Year + 2021, 1, 1).AddDays(_DOY - 1)
        End Get
        Set(value As DateTime)
            ' For calendar years before 2021 the difference is negative, and CUShort then throws
            ' an OverflowException.
            _Year = CUShort(value.Year - 2021)
            _DOY = CUShort(value.DayOfYear)
        End Set
    End Property
End Class
