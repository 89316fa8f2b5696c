' Holds process-wide state: the command-line switches stored by SetCommandLine, a shared
' dsGalaxyTrack dataset whose column names are read when the module initializes, and logger setup.
' Until SetCommandLine runs, all switches read False, so IsInDemo reports False.
Imports RenleTro.Logger
Imports System.Xml.Serialization
Module GlobalsFunctions
    Private Const currentFile As String = "GlobalsFunctions"

    Private IsAutomated As Boolean = False
    Private Verbose As Boolean = False
    Private Mock As Boolean = False
    Public DebugMode As Boolean = False

    Public GalaxyTrackDataSet As New dsGalaxyTrack

    ' Display and value columns of tblPlants, tblLines and tblProductFamily; tblProducts' SKU and GTIN.
    Public Const colPlantName As String = "TableDescription"
    Public Const colPlantValue As String = "TableEntry"
    ''' <summary>
    ''' Taken from the shared dataset's schema when the module is first used, so they follow the
    ''' column names defined in dsGalaxyTrack.
    ''' </summary>
    Public ReadOnly colProductSKU As String = GalaxyTrackDataSet.tblProducts.SKUColumn.ColumnName
    Public ReadOnly colProductGTIN As String = GalaxyTrackDataSet.tblProducts.GTINColumn.ColumnName

    Public ReadOnly Property IsInDemo As Boolean
        Get
            Return Mock
        End Get
    End Property

    Public Function IsInDesignMode() As Boolean
        ' True only while a designer hosts the code, not at run time.
        Return System.ComponentModel.LicenseManager.UsageMode = System.ComponentModel.LicenseUsageMode.Designtime
    End Function

    Public Sub SetCommandLine(automatedSwitch As Boolean, verboseSwitch As Boolean, mockSwitch As Boolean)

        IsAutomated = automatedSwitch
        Verbose = verboseSwitch
        Mock = mockSwitch

    End Sub
    
    Public Sub StartLogging()
        Try
            ' Clearing first makes repeated calls replace the file logger rather than add another.
            AppLogger.Clear()
            If App.Configuration.VerboseLoggingEnabled = True Then
                AppLogger.Add(New FileLogger(LogLevel.Trace))
            Else
                AppLogger.Add(New FileLogger(LogLevel.Error))
            End If
        Catch ex As Exception
            ' If Clear succeeded but Add failed, AppLogger holds no file logger at this point. The
            ' message carries both the short text and the full exception string.
            AppLogger.LogMsg(LogLevel.Error, "StartLogging {0}: {1}", currentFile, ex.Message & " " & ex.ToString)
        End Try
    End Sub

End Module
