Imports System.Globalization
Imports System.Reflection

Namespace App

    ''' <summary>
    ''' The station's settings: read from Settings.xml beside the program on first use, stored there
    ''' by Write. Each public field is one element of the file, named as the field.
    ''' </summary>
    Public Module Configuration

        ''' <summary>
        ''' Counters of the bundle run; like every public field here they are loaded by the module's
        ''' static constructor and saved by Write.
        ''' </summary>
        Public BundleProducedCnt, TagsOnBundleCnt, TagOnBundle As Integer
        Public TampDelay As Decimal
        Public MessageTimeOut_Seconds As Integer
        Public VerboseLoggingEnabled As Boolean
        Public CoreEndPointName, PrinterIPAddress, G400IPAddress As String
        Public G400IPPort As Integer
        Public InstalledResourceCode, InstalledResourceCode1 As String
        Public PlantCode, LineCode, ProductFamily, ProductFamilyValue, SKUCode, ProductDesc As String
        Public PlantValue, LineValue As Integer
        Public GTINValue As Long
        Public GTINFilter, GRINPartition As Byte
        Public GTINCompanyPrefix, GTINReferecnce As ULong
        Public CurrentDate As Date
        Public GTINTagData_Hold As String

        ''' <summary>
        ''' The path is built from the program's base directory, so the file is found whatever the
        ''' current directory is.
        ''' </summary>
        Private ReadOnly FileName As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.xml")
        ''' <summary>
        ''' Only public shared fields are listed, so FileName and Fields are never written to the
        ''' file. Any public field added to the module is read and saved with no further code. The
        ''' array also serves as the lock object for Write.
        ''' </summary>
        Private ReadOnly Fields As FieldInfo() = GetType(Configuration).GetFields(BindingFlags.Public Or BindingFlags.Static)

        ''' <summary>
        ''' Runs once, on the first use of any member of the module. With no file, every field keeps
        ''' its default (0, False or Nothing). Missing elements keep their defaults and unknown
        ''' elements are ignored. A value that cannot be converted makes the type initializer throw.
        ''' </summary>
        Sub New()
            If Not IO.File.Exists(FileName) Then Return
            Dim doc As XElement = XElement.Load(FileName)
            For Each f As FieldInfo In Fields
                Dim el As XElement = doc.Element(f.Name)
                ' The invariant culture matches Write, so values round-trip on any locale, e.g.
                ' TampDelay 1.5 is stored and read as "1.5", never "1,5".
                If el IsNot Nothing Then f.SetValue(Nothing, Convert.ChangeType(el.Value, f.FieldType, CultureInfo.InvariantCulture))
            Next
        End Sub

        Public Sub Write()
            ' Serializes concurrent calls to Write. Reads and writes of the fields themselves are
            ' not locked.
            SyncLock Fields
                Dim doc As New XElement("Configuration")
                For Each f As FieldInfo In Fields
                    ' A string field that is Nothing is written as an empty element, so after a
                    ' reload it holds "" rather than Nothing.
                    doc.Add(New XElement(f.Name, Convert.ToString(f.GetValue(Nothing), CultureInfo.InvariantCulture)))
                Next
                ' The whole file is rewritten from the current values.
                doc.Save(FileName)
            End SyncLock
        End Sub

    End Module
End Namespace
