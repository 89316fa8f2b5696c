' Keeps one shared factory instance and registers it with NonEPCTagFactory. It accepts AFI values
' 8 to 10 and builds NonEPCTag objects from a Gen2 PC word and EPC words. It never accepts or
' parses a URI.
Imports RenleTro.RFID.EPCglobal.TDS
Imports RenleTro.GS1

Public Class Tag96SGTINFactory
    Inherits NonEPCTagSubFactory


    Public Shared ReadOnly Property Instance() As Tag96SGTINFactory
        Get
            Return mInstance
        End Get
    End Property
    Protected Shared mInstance As New Tag96SGTINFactory


    Public Shared Sub Register()
        Call NonEPCTagFactory.Register(mInstance)
    End Sub


    Public Overrides Function IsValidAFI(ByVal AFI As Byte) As Boolean
        Select Case AFI
            ' Only these three AFI bytes pass; any other value, including 0, is rejected.
            Case 8, 9, 10
                Return True
            Case Else
                Return False
        End Select
    End Function


    Public Overrides Function IsValidTagEncoding(ByVal Uri As String) As Boolean
        Return False
    End Function


    Public Overrides Function Create(ByVal Gen2PC As UInt16, ByVal EPCData As UInt16()) _
       As NonEPCTag
        ' Passes -1 as the bit count. The three-argument overload ignores NumBits, so both
        ' overloads build the same tag.
        Return Create(-1, Gen2PC, EPCData)
    End Function


    Public Overrides Function Create(ByVal NumBits As Int32, ByVal Gen2PC As UInt16, ByVal EPCData As UInt16()) _
       As NonEPCTag
        Return New NonEPCTag(Gen2PC, EPCData)
    End Function


    Public Overrides Function ParseTagEncodingUri(ByVal Uri As String) As NonEPCTag
        Return Nothing
    End Function

    ''' <summary>
    ''' Protected, so outside code reaches the factory through Instance or Register rather than
    ''' making its own.
    ''' </summary>
    Protected Sub New()
    End Sub
End Class
