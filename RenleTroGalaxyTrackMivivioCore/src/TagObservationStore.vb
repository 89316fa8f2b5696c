' Stores RFID tag observations, pallets and the bundles on each pallet in a local SQL Server
' Compact database, and works as a queue that callers fill and then drain. The outer class keeps
' row counts in memory and sets ManualResetEvents while rows are pending; the nested DBManager
' builds and runs the SQL. OpenStore must run before anything else: it creates the file and tables
' if the file is absent, opens the connection, adds any missing tables and loads the counts.
' Consumers read the oldest row (lowest identity value), process it, then delete it by key for
' observations or by EPC for pallets and their bundles. In a 64-bit process OpenStore,
' AddPallet_Bundles and TryGetPallet return without touching the database.
Imports System.IO
Imports System.Threading
Imports System.Data.SqlServerCe
Imports RenleTro.RFID.EPCglobal.TDS
Imports RenleTro.Data
Imports RenleTro.Logger

Friend Class TagObservationStore

    ''' <summary>
    ''' Text written as the single line of the version marker file when a new database file is
    ''' created.
    ''' </summary>
    Private Const DB_VERSION As String = "1.0"
    ''' <summary>
    ''' Also the base name of the marker file, which gives DBVersion.txt in the same folder as the
    ''' database.
    ''' </summary>
    Private Const DB_VERSION_KEY As String = "DBVersion"
    ''' <summary>
    ''' File name of the store; the constructor joins it to the common application data folder.
    ''' </summary>
    Private Const DB_NAME As String = "TagObservationStore.sdf"

    ''' <summary>
    ''' IdentKey is an IDENTITY primary key starting at 1, so TrySelectObservation can take the
    ''' lowest key as the oldest row and DeleteObservationByKey can remove exactly that row. Column
    ''' widths match the lengths that InsertObservation passes to AsValueString, e.g. Portal 18 and
    ''' StationName 20.
    ''' </summary>
    Private Const CREATE_OBSERVATION_TABLE As String = _
        "CREATE TABLE TagObservationLog (" & _
        " Timestamp datetime NOT NULL," & _
        " TagEPC nvarchar(60) NOT NULL," & _
        " TagTID nvarchar(60) NULL, " & _
        " Type nvarchar(50) NULL," & _
        " Status nvarchar(50) NULL," & _
        " Portal nvarchar(18) NULL, " & _
        " StationName nvarchar(20) NOT NULL," & _
        " Antenna int NOT NULL," & _
        " ObsType nvarchar(5) NOT NULL," & _
        " ErrorCode int NULL," & _
        " Code1 nvarchar(30) NULL," & _
        " PalletEPC nvarchar(60) NULL, " & _
        " IdentKey int IDENTITY(1,1) PRIMARY KEY )"

    ''' <summary>
    ''' PalletLog has an IDENTITY RecordId but no primary key; lookups and deletes match on TagEPC,
    ''' so every row that shares an EPC is matched together.
    ''' </summary>
    Private Const CREATE_PALLET_TABLE As String = _
      "CREATE TABLE PalletLog ( " & _
      " Timestamp datetime NOT NULL," & _
      " Type nvarchar(50) NULL," & _
      " Status nvarchar(50) NULL," & _
      " TagEPC nvarchar(60) NOT NULL," & _
      " TagTID nvarchar(60) NULL, " & _
      " Portal nvarchar(18) NULL, " & _
      " RecordId bigint IDENTITY(1,1) NOT NULL )"


    ''' <summary>
    ''' A bundle points to its pallet twice: PalletId holds the pallet's RecordId and PalletEPC
    ''' holds its EPC. Selecting and deleting bundles use PalletEPC.
    ''' </summary>
    Private Const CREATE_BUNDLE_TABLE As String = _
      "CREATE TABLE BundleLog (" & _
      " PalletId bigint NULL," & _
      " Timestamp datetime NOT NULL," & _
      " Type nvarchar(50) NULL," & _
      " Status nvarchar(50) NULL," & _
      " TagEPC nvarchar(60) NOT NULL," & _
      " TagTID nvarchar(60) NULL, " & _
      " PalletEPC nvarchar(60) NULL, " & _
      " Portal nvarchar(18) NULL, " & _
      " RecordId bigint IDENTITY(1,1) NOT NULL )"

    ''' <summary>
    ''' Maps each table name to its CREATE statement. It is shared and sorted by key, so tables are
    ''' created in the order BundleLog, PalletLog, TagObservationLog; TryCreateDatabase and
    ''' UpgradeSchema both walk it.
    ''' </summary>
    Private Shared Main_SchemaList As SortedList(Of String, String)
    Private fDataStorePath As String
    Private fSettingsPath As String
    Private fDataStoreConnString As String
    ''' <summary>
    ''' Set by a successful UpgradeSchema in OpenStore and cleared by Close, so a reopen after Close
    ''' checks the schema again.
    ''' </summary>
    Private fIsInitialized As Boolean

    Private fDBManager As DBManager

    ''' <summary>
    ''' Signalled while the cached observation count is above zero; TagWaitHandle exposes it so a
    ''' consumer can block until there is work.
    ''' </summary>
    Private FlagForSignalAddedData As ManualResetEvent
    ''' <summary>
    ''' Pallet counterpart of the observation event, driven by StoredPalletCount in the same way.
    ''' </summary>
    Private FlagForSignalPalletData As ManualResetEvent
    ''' <summary>
    ''' Backing field for StoredObsCount; write it through the property so the event follows the
    ''' value.
    ''' </summary>
    Private fadd_obs_count As Integer
    ''' <summary>
    ''' Backing field for StoredPalletCount; write it through the property so the event follows the
    ''' value.
    ''' </summary>
    Private fadd_pallet_count As Integer

    ''' <summary>
    ''' Runs once before the class is first used, so the schema list is filled before any instance
    ''' creates tables.
    ''' </summary>
    Shared Sub New()
        Main_SchemaList = New SortedList(Of String, String) From {
            {"BundleLog", CREATE_BUNDLE_TABLE}, {"PalletLog", CREATE_PALLET_TABLE}, {"TagObservationLog", CREATE_OBSERVATION_TABLE}}
    End Sub

    ''' <summary>
    ''' The database and its version marker live in the common application data folder.
    ''' </summary>
    Public Sub New()
        ' The constructor only works out paths and creates objects; no file or database access
        ' happens until OpenStore.
        fDBManager = New DBManager()
        fDataStorePath = Path.Combine(CoreClientControl.GetCommonAppDataPath(), DB_NAME)
        ' The connection string is the bare data source path, with no other options.
        fDataStoreConnString = "Data Source=" & fDataStorePath
        fSettingsPath = Path.Combine(CoreClientControl.GetCommonAppDataPath(), DB_VERSION_KEY & ".txt")
        ' Both events start unsignalled, which matches the initial counts of zero.
        FlagForSignalAddedData = New ManualResetEvent(False)
        FlagForSignalPalletData = New ManualResetEvent(False)
    End Sub

    ''' <summary>
    ''' Returns the cached count, not a database query. The count is reloaded from the database in
    ''' OpenStore and after any insert or delete that fails.
    ''' </summary>
    Public ReadOnly Property TagCount() As Integer
        Get
            Return Me.StoredObsCount
        End Get
    End Property

    Public ReadOnly Property PalletCount() As Integer
        Get
            Return Me.StoredPalletCount
        End Get
    End Property


    ''' <summary>
    ''' Tests for exactly zero, whereas the wait handle treats any count of zero or below as empty.
    ''' </summary>
    Public ReadOnly Property NoTags() As Boolean
        Get
            Return Me.StoredObsCount = 0
        End Get
    End Property

    Public ReadOnly Property NoPallets() As Boolean
        Get
            Return Me.StoredPalletCount = 0
        End Get
    End Property

    ''' <summary>
    ''' Returns the event itself. It stays signalled until the count falls back to zero, so waiting
    ''' on it takes nothing off the queue.
    ''' </summary>
    Public ReadOnly Property TagWaitHandle() As WaitHandle
        Get
            Return FlagForSignalAddedData
        End Get
    End Property


    Public Sub OpenStore()
        ' In a 64-bit process nothing is opened, so the counts keep their earlier values (zero for
        ' a new instance) and the events stay unsignalled.
        If Environment.Is64BitProcess Then
            REM CEDB Does not currently support 64 bit processes
            Return
        End If

        ' The database is created, its tables built and the marker written only when the file is
        ' missing. The open below runs whatever TryCreateDatabase returns, so IsOpen decides the
        ' outcome.
        If fDBManager.FileExists(fDataStorePath) = False Then

            fDBManager.TryCreateDatabase(fDataStorePath, fDataStoreConnString)
            WriteMarker(DB_VERSION)
        End If

        Me.fDBManager.OpenDatabase(fDataStoreConnString)

        If Me.fDBManager.IsOpen Then

            ' Reads the marker file if it exists; a missing file raises no error.
            ReadMarker()

            ' The schema is checked once per open. If any CREATE failed, fIsInitialized stays
            ' False and the next OpenStore tries again.
            If fIsInitialized = False Then
                ' Adds tables that an existing file lacks, so a file created with fewer tables
                ' gains the rest here.
                fIsInitialized = fDBManager.UpgradeSchema()

            End If

            ' Loading the counts from the database sets the events at once if rows are left over
            ' from an earlier run, so waiting consumers wake up.
            Me.StoredObsCount = fDBManager.GetObservationCount()
            Me.StoredPalletCount = fDBManager.GetPalletRowCount()
        Else
            ' If the open failed, zeroing the counts resets both events, so no consumer is woken
            ' for a store it cannot read.
            Me.StoredObsCount = 0
            Me.StoredPalletCount = 0
        End If
    End Sub

    Private Sub WriteMarker(ByVal s As String)
        ' Overwrites the file (append is False) with a single UTF-8 line holding DB_VERSION.
        Using outputwriter As New StreamWriter(fSettingsPath, False, System.Text.Encoding.UTF8)

            outputwriter.WriteLine(DB_VERSION)
        End Using
    End Sub

    Private Sub ReadMarker()
        Dim l_DBVersion As String
        ' Only the first line is read; if the file is absent, nothing is read.
        If File.Exists(fSettingsPath) Then
            Using inputreader As New StreamReader(fSettingsPath)

                l_DBVersion = inputreader.ReadLine()
            End Using
        End If

    End Sub

    Public Sub Close()
        ' The cached counts and the events keep their last values after Close; only the schema
        ' flag is cleared.
        Me.fDBManager.CloseDatabase()
        fIsInitialized = False
    End Sub

    REM Observation Handling
    Public Sub RecordObservation(ByVal s As Observation)
        REM Add Observation row to log

        If Me.fDBManager.InsertObservation(s) Then
            ' On success the count goes up by one without a query; going from 0 to 1 sets the
            ' event and wakes waiters.
            Logger.AppLogger.LogMsg(LogLevel.DEBUG, "Observation Added To Store", {})
            Me.StoredObsCount = Me.StoredObsCount + 1
        Else
            Logger.AppLogger.LogMsg(LogLevel.ERR, "Observation NOT Added To Store [{0}]", {s})
            ' On failure the true row count is reloaded rather than guessed, which also brings the
            ' event back in line.
            Me.StoredObsCount = Me.fDBManager.GetObservationCount()
        End If

    End Sub
    REM Observation Handling

    REM Pallet_Bundles handling
    Public Sub AddPallet_Bundles(ByVal s As Pallet_Bundles)
        REM AddPallet row To log
        REM Need to Get Record Id and use in Bundles

        Dim myPalletId As Long
        ' In a 64-bit process the pallet and its bundles are dropped without any error or count
        ' change.
        If Environment.Is64BitProcess Then
            REM Disable DB process - NO CEDB for 64 bit
            Return
        End If

        ' The pallet row is inserted first so that its identity RecordId exists before the bundles
        ' refer to it. If TryGetPalletId finds no row, myPalletId keeps its default of 0 and the
        ' bundles are stored with PalletId 0.
        If Me.fDBManager.InsertPallet(s.ThePallet) Then
            REM Bundles now requires Id of Pallet record as reference key

            Me.fDBManager.TryGetPalletId(s.ThePallet.RFIDEPC, myPalletId)

            Logger.AppLogger.LogMsg(LogLevel.DEBUG, "Pallet Added To Store", {})
            Logger.AppLogger.LogMsg(LogLevel.DEBUG, "PalletId={0}", {myPalletId.ToString})

            ' Only pallets are counted; bundles do not change StoredPalletCount.
            Me.StoredPalletCount = Me.StoredPalletCount + 1
            ' Every bundle is given the pallet's RecordId before it is inserted. A failed
            ' InsertBundle is logged inside DBManager and the loop carries on with the next
            ' bundle.
            For Each myBundle As Bundle In s.BundleList
                myBundle.PalletId = myPalletId
                Me.fDBManager.InsertBundle(myBundle)
            Next
        Else
            REM Ignore and carry on
            Logger.AppLogger.LogMsg(LogLevel.DEBUG, "Pallet Not Added To Store [{0}]", {s.ThePallet.RFIDEPC})
            ' A rejected pallet is skipped along with its bundles, and the count is reloaded from
            ' the table.
            Me.StoredPalletCount = Me.fDBManager.GetPalletRowCount()
        End If
    End Sub
    REM Pallet_Bundles handling

    REM WatchPicker
    Public Function ContainsTag(ByVal EPC As String) As Boolean
        ' TagExists answers True when its query throws, so a database error makes a tag look
        ' already present.
        ContainsTag = Me.fDBManager.TagExists(EPC)
    End Function
    ''' <summary>
    ''' Looks at the oldest observation without removing it. The caller must pass the returned
    ''' ObsKey to RemoveObservation, or the same row comes back on the next call.
    ''' </summary>
    Public Function GetNextInObs(ByRef ObsKey As Integer, ByRef myObs As Observation) As Boolean
        GetNextInObs = Me.fDBManager.TrySelectObservation(ObsKey, myObs)
    End Function

    ''' <summary>
    ''' Returns the oldest pallet together with its bundles, and its EPC through PalletEPC for a
    ''' later RemovePallet. Nothing is deleted here.
    ''' </summary>
    Public Function TryGetPallet(ByRef PalletEPC As String, ByRef myTheResults As Pallet_Bundles) As Boolean
        TryGetPallet = False

        ' In a 64-bit process this returns False, and myTheResults and PalletEPC are left as they
        ' were.
        If Environment.Is64BitProcess Then
            REM Disable Process
            Return TryGetPallet
        End If

        REM PART A: Read next from TagObservationStore

        REM Read from Pallet table
        REM Read from Bundle table...

        Dim myThePallet As Pallet = Nothing

        Dim result As Boolean = False

        Dim myBundleList As New List(Of Bundle)

        REM STEP 1: Read first pallet row in PalletLog

        Dim PalletKey As String = String.Empty
        ' TrySelectPallet takes the row with the lowest RecordId, so pallets come out in insertion
        ' order.
        result = Me.fDBManager.TrySelectPallet(PalletKey, myThePallet)

        ' With no pallet row, the method returns False and leaves myTheResults untouched.
        If result = False Then Return TryGetPallet

        REM STEP 2: Populate the "myResults" object from this data.
        myTheResults = New Pallet_Bundles
        ' A new Pallet is filled from the row just read. TrySelectPallet sets only the columns
        ' that PalletLog holds, so fields such as Antenna, StationName and ErrorCode carry a new
        ' Pallet's defaults.
        myTheResults.ThePallet = New Pallet

        With myTheResults.ThePallet
            .ErrorCode = myThePallet.ErrorCode
            .Antenna = myThePallet.Antenna
            .Code1 = myThePallet.Code1
            .ObservationTime = myThePallet.ObservationTime
            .ObsType = myThePallet.ObsType
            .Portal = myThePallet.Portal
            .RecordId = myThePallet.RecordId
            .RFIDEPC = myThePallet.SGTIN96Tag.GetHexString
            .RFIDTID = myThePallet.RFIDTID
            .StationName = myThePallet.StationName
            .Status = myThePallet.Status
            .Type = myThePallet.Type

            ' Hands back the EPC text stored in TagEPC, which is the key that RemovePallet and
            ' DeleteTagRecords match on.
            PalletEPC = myThePallet.RFIDEPC

            Logger.AppLogger.LogMsg(LogLevel.DEBUG, "Read in Pallet from Store [RFIDEPC={0}]", {.RFIDEPC})

        End With

        REM STEP 3: Read the bundles from the Bundles table THAT ARE LINKED TO THIS PALLET

        result = Me.fDBManager.TrySelectBundles(myThePallet.RFIDEPC, myBundleList)

        ' The return value is the bundle query's result. A pallet with no bundles still returns
        ' True with an empty list, while a bundle query error returns False even though
        ' myTheResults and PalletEPC are already filled.
        If result = True Then
            myTheResults.BundleList = myBundleList
        End If

        Return result

    End Function

    Public Sub RemoveObservation(ByVal KeyAsRow As Integer)

        ' Succeeds only when exactly one row with that IdentKey was deleted; a key that is already
        ' gone returns False.
        If Me.fDBManager.DeleteObservationByKey(KeyAsRow) Then
            ' Going from 1 to 0 resets the event, so waiters block until the next
            ' RecordObservation.
            Me.StoredObsCount = Me.StoredObsCount - 1
        Else
            Logger.AppLogger.LogMsg(LogLevel.ERR, "Observation Key Failed To Delete From Store [{0}]", {KeyAsRow})
            ' After a failed delete the cached count is reloaded instead of being decremented.
            Me.StoredObsCount = Me.fDBManager.GetObservationCount()
        End If

    End Sub

    ''' <summary>
    ''' Removes a pallet and its bundles by EPC, usually the PalletEPC returned by TryGetPallet.
    ''' </summary>
    Public Sub RemovePallet(ByVal PalletKey As String)
        REM Delete Pallet from Pallet Table.

        Dim result As Boolean = False

        REM Delete bundles, then delete pallet

        result = Me.fDBManager.DeleteTagRecords(PalletKey)
        ' Bundles are deleted first. If that fails, the pallet row stays so that its bundles can
        ' still be read through it.
        If result Then
            result = Me.fDBManager.DeletePalletRecords(PalletKey)
        End If

        ' Both deletes accept zero affected rows as success, so the cached count drops by one even
        ' when no row matched the key, and also when several pallet rows shared the EPC.
        If result = False Then
            Logger.AppLogger.LogMsg(LogLevel.ERR, "Pallet Key Failed To Delete From Store [{0}]", {PalletKey})
            Me.StoredPalletCount = Me.fDBManager.GetPalletRowCount()
        Else
            Me.StoredPalletCount = Me.StoredPalletCount - 1
        End If

    End Sub
    REM WatchPicker

    Private Property StoredObsCount() As Integer
        Get
            ' Reads the cached value only; a database count is loaded only when this property is
            ' assigned from GetObservationCount.
            Return Me.fadd_obs_count
        End Get
        Set(ByVal value As Integer)
            Me.fadd_obs_count = value
            ' Every assignment sets or resets the event, e.g. 2 to 1 keeps it signalled while 1 to
            ' 0 resets it, so the handle always matches the cached count.
            If Me.fadd_obs_count > 0 Then
                FlagForSignalAddedData.Set()
            Else
                FlagForSignalAddedData.Reset()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any value of zero or below resets FlagForSignalPalletData, so a count that has gone negative
    ''' still reads as empty.
    ''' </summary>
    Private Property StoredPalletCount() As Integer
        Get
            Return Me.fadd_pallet_count
        End Get
        Set(ByVal value As Integer)
            Me.fadd_pallet_count = value
            If Me.fadd_pallet_count > 0 Then
                FlagForSignalPalletData.Set()
            Else
                FlagForSignalPalletData.Reset()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Builds SQL text for the three tables and runs it through the inherited query helpers; the
    ''' outer class calls only into this type for database work.
    ''' </summary>
    Private Class DBManager
        Inherits SqlCeConnectionManager

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' A plain file check on the path; it does not touch the database.
        ''' </summary>
        Public Function FileExists(ByVal fname As String) As Boolean
            Return File.Exists(fname)
        End Function

        ''' <summary>
        ''' Fills result with every table name in the open database. On an exception it logs and
        ''' returns False, and result holds whatever names were gathered before the error.
        ''' </summary>
        Public Function TryReadTableNames(ByRef result As List(Of String)) As Boolean

            REM Read all tables...

            result = Nothing

            Try
                result = New List(Of String)
                Dim EachTableReader As IDataReader = Me.ExecuteQuery("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES")
                While EachTableReader.Read
                    result.Add(GetStringValue(EachTableReader("TABLE_NAME"), "", True))
                End While
                EachTableReader.Close()

                TryReadTableNames = True
            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "{0}", {ex})
                Return False
            End Try

        End Function

        Public Function TryReadStringColumn(ByVal TableName As String, ByRef result As List(Of String)) As Boolean

            result = Nothing
            Try
                result = New List(Of String)
                Dim EachTableReader As IDataReader = Me.ExecuteQuery(String.Format("IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = N'{0}')	'YES', 'NOT FOUND', 'NOT FOUND'}", AsValueString(TableName, 128, False)))
                While EachTableReader.Read
                    result.Add(GetStringValue(EachTableReader("TABLE_NAME"), "", True))
                End While

                TryReadStringColumn = True
            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "{0}", {ex})
                Return False
            End Try

        End Function


        Public Function UpgradeSchema() As Boolean
            REM Build a list of TableNames
            REM walk through Main Schema and check if table name EXISTS, if not add...

            Dim result As Boolean = False
            Dim lResultOfInit As Boolean
            Dim EachTable As List(Of String) = Nothing

            ' With no open connection nothing is checked and False is returned.
            If Me.IsOpen = False Then
                UpgradeSchema = False
            Else

                ' The names of existing tables are read once; each schema entry is tested against
                ' this list.
                lResultOfInit = Me.TryReadTableNames(EachTable)

                ' If the names cannot be read, result stays False and no table is created.
                If lResultOfInit Then
                    result = True
                    ' Each table missing from the list gets its CREATE. A failed CREATE is logged
                    ' and makes the result False, but the loop goes on, so the other tables are
                    ' still created.
                    For Each myKVP As KeyValuePair(Of String, String) In TagObservationStore.Main_SchemaList
                        REM Check if Exist...
                        If EachTable.Contains(myKVP.Key) = False Then
                            REM create
                            Logger.AppLogger.LogMsg(LogLevel.DEBUG, "Creating Table={0}", {myKVP.Key})
                            Try
                                Me.ExecuteNonQuery(myKVP.Value)
                                Logger.AppLogger.LogMsg(LogLevel.DEBUG, "Creating Table: Created, Table={0}", {myKVP.Key})
                            Catch ex As Exception
                                Logger.AppLogger.LogMsg(LogLevel.WARNING, "ValidateSchema: Error Command {0}", {ex})
                                result = False
                            End Try
                        End If
                    Next

                End If

                UpgradeSchema = result
            End If

        End Function

        ''' <summary>
        ''' Despite the parameter names, OpenStore passes the database file path as datadir and the
        ''' full connection string as fname.
        ''' </summary>
        Public Function TryCreateDatabase(ByVal datadir As String, ByVal fname As String) As Boolean
            REM initially assume folder CANNOT exist

            Try
                ' The folder of the database file is created first, because creating the file
                ' fails if its folder does not exist.
                Dim CurrentFolder As String = Path.GetDirectoryName(datadir)
                If (Directory.Exists(CurrentFolder) = False) Then
                    Directory.CreateDirectory(CurrentFolder)
                End If

                ' SqlCeEngine.CreateDatabase makes the empty file from the connection string and
                ' throws if the file already exists.
                Dim engine As New System.Data.SqlServerCe.SqlCeEngine(fname)
                engine.CreateDatabase()

                ' A separate connection is opened only to build the tables and is closed again;
                ' the inherited connection is opened later by OpenDatabase.
                Dim cn As New System.Data.SqlServerCe.SqlCeConnection(fname)
                cn.Open()

                REM should create schema
                Initialise_TagObservationStore(cn)
                cn.Close()
                ' Returns True even if single CREATE statements failed, because
                ' Initialise_TagObservationStore logs those and goes on; UpgradeSchema adds
                ' missing tables at the next open.
                TryCreateDatabase = True
            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Error creating database {0}", {ex})
                Return False
            End Try

        End Function

        REM ALL CEDB Tables named here...

        Private Function Initialise_TagObservationStore(ByVal cn As SqlServerCe.SqlCeConnection) As Boolean
            REM iterate over all values in Main_SchemaList and execute each
            REM execute command with exception handling in case concurrent process already created...

            Try
                ' Each CREATE runs in its own Try, so a table that already exists or fails to
                ' build does not stop the others. The method returns False only if the loop itself
                ' throws.
                For Each myCreateTable As String In TagObservationStore.Main_SchemaList.Values

                    Try
                        Dim comd As SqlServerCe.SqlCeCommand = cn.CreateCommand
                        comd.CommandText = myCreateTable
                        comd.ExecuteNonQuery()

                    Catch ex As Exception
                        REM log it and continue...

                        Logger.AppLogger.LogMsg(LogLevel.ERR, "Error when adding table and indexes: {0}", {ex})
                    End Try

                Next
                Return True
            Catch exx As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Error when adding table and indexes: {0}", {exx})
                Return False
            End Try


        End Function

        REM Get Count of elements in Observation Store
        Public Function GetObservationCount() As Integer
            ' Seeds the cached observation count in OpenStore and after failed inserts or deletes.
            GetObservationCount = Me.ExecuteSingleIntegerQuery("SELECT COUNT(*) from TagObservationLog")

        End Function

        REM Log an Observation
        Public Function InsertObservation(ByVal a_Observation As Observation) As Boolean
            REM true if INSERT successful

            Try
                Logger.AppLogger.LogMsg(LogLevel.DEBUG, "Saving Observation of type {0}", {a_Observation.ObsTypeAsCode})
                ' Values are embedded as SQL literals by AsValueString, with the same widths as
                ' the table columns; the VALUES order must match the column list.
                Dim sql As String = String.Format("INSERT INTO TagObservationLog (Timestamp,TagEPC,TagTID,Type,Status,Portal,StationName,Antenna,ObsType,ErrorCode,Code1,PalletEPC) VALUES ({0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10},{11})", _
                    AsValueString(a_Observation.ObservationTime, "", False), _
                    AsValueString(a_Observation.EPCData, 60, False), _
                    AsValueString(a_Observation.SerializedTID, 60, True), _
                    AsValueString(a_Observation.Type, 50, True), _
                    AsValueString(a_Observation.Status, 50, True), _
                    AsValueString(a_Observation.Portal, 18, False), _
                    AsValueString(a_Observation.StationName, 20, False), _
                    AsValueString(a_Observation.Antenna), _
                    AsValueString(a_Observation.ObsTypeAsCode, 5, False), _
                    AsValueString(a_Observation.ErrorCode), _
                    AsValueString(a_Observation.Code1, 30, True), _
                    AsValueString(a_Observation.PalletEPC, 60, True))


                ' Counts as saved only when exactly one row was affected; any exception is logged
                ' and gives False.
                InsertObservation = Me.ExecuteNonQuery(sql) = 1

            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Error Saving Observation {0}", {ex.Message})
                Return False
            End Try

        End Function

        REM Read Observation from TagObservationLog
        Public Function TrySelectObservation(ByRef ObsKey As Integer, ByRef a_NextObs As Observation) As Boolean
            REM true if SELECT TOP 1 returns a row

            Dim result As Boolean = False
            Try

                ' TOP 1 ordered by IdentKey ascending returns the oldest remaining observation;
                ' the row is not deleted.
                Dim ObservationReader As SqlServerCe.SqlCeDataReader = _
                    Me.ExecuteQuery("SELECT TOP (1) IdentKey,Timestamp,TagEPC,TagTID,Type,Status,Portal,StationName,Antenna,ObsType,ErrorCode,Code1,PalletEPC FROM TagObservationLog ORDER BY IdentKey ASC")

                If ObservationReader IsNot Nothing Then
                    Try

                        ' With no row, result stays False and ObsKey and a_NextObs keep the
                        ' caller's values.
                        If ObservationReader.Read Then
                            REM Read KEY and Observation here...
                            ObsKey = CType(ObservationReader("IdentKey"), Integer)
                            a_NextObs = New Observation
                            With a_NextObs

                                .ObservationTime = GetDateValue(ObservationReader("Timestamp"), Nothing)
                                .EPCData = GetStringValue(ObservationReader("TagEPC"), "")
                                .SerializedTID = GetStringValue(ObservationReader("TagTID"), "")

                                .Type = GetStringValue(ObservationReader("Type"), "")
                                .Status = GetStringValue(ObservationReader("Status"), "")
                                .Portal = GetStringValue(ObservationReader("Portal"), "")
                                .StationName = GetStringValue(ObservationReader("StationName"), "")
                                ' A NULL Antenna reads back as -1 and a NULL ErrorCode reads back
                                ' as 0.
                                .Antenna = GetIntegerValue(ObservationReader("Antenna"), -1)

                                REM this must be same as when set when stored
                                REM read from ObsType as Key, not direct into .ObsType
                                .SetObsType(GetStringValue(ObservationReader("ObsType"), ""))

                                .ErrorCode = GetIntegerValue(ObservationReader("ErrorCode"), 0)
                                .Code1 = GetStringValue(ObservationReader("Code1"), "")
                                .PalletEPC = GetStringValue(ObservationReader("PalletEPC"), "")
                                Logger.AppLogger.LogMsg(LogLevel.DEBUG, "Read TagObservationLog {0}", {.EPCData})
                                Logger.AppLogger.LogMsg(LogLevel.DEBUG, "Read TagObservationLog {0}", {.ObsTypeAsCode})
                                result = True
                            End With

                        End If
                    Catch ex As Exception
                        Logger.AppLogger.LogMsg(LogLevel.ERR, "Error trying to execute fetch of Observation record from store {0}", {ex})
                        result = False
                    Finally
                        ' The reader is closed in Finally, so it is released even if mapping a
                        ' column throws.
                        ObservationReader.Close()
                    End Try
                End If

            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Error trying to execute fetch of Observation record from store {0}", {ex})
            End Try

            Return result
        End Function

        REM Check if one EPCData exists in TagObservationLog
        Public Function TagExists(ByVal EPC As String) As Boolean

            ' Starts at True, so only a count of zero returned without error gives False; any
            ' exception reports the tag as present.
            Dim result As Boolean = True

            Try

                Dim ObservationsExist As String = _
                    String.Format("SELECT COUNT(TagEPC) from TagObservationLog WHERE TagEPC = {0}", AsValueString(EPC, 60, False))

                If Me.ExecuteCountQuery(ObservationsExist) = 0 Then
                    result = False
                End If

            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "CheckObservationRecordExists: {0}", {ex.Message})
            End Try

            REM Return True if Exists

            Return result

        End Function

        REM Remove Observation from TagObservationLog by primary key

        Public Function DeleteObservationByKey(ByVal KeyAsRow As Integer) As Boolean

            Try
                ' Deletes by the identity key that TrySelectObservation handed out.
                Dim sql As String = String.Format("DELETE FROM TagObservationLog WHERE IdentKey= {0}", AsValueString(KeyAsRow))

                ' Exactly one deleted row means success; zero rows, because the key is already
                ' gone, gives False and the caller reloads its count.
                Return (Me.ExecuteNonQuery(sql) = 1)

            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Observation Field to Delete {0}", {ex})
                Return False
            End Try

        End Function

        REM Get Count of elements in Bundle Store
        Public Function GetBundleCount() As Integer
            ' Counts every bundle row.
            GetBundleCount = Me.ExecuteSingleIntegerQuery("SELECT COUNT(*) from BundleLog")
        End Function

        REM Commit a row to the BundleLog table
        Public Function InsertBundle(ByVal a_Bundle As Bundle) As Boolean

            ' Filled before the SQL is built, so that the Catch can log a readable form of the
            ' bundle that failed; if building it throws, the log shows it empty.
            Dim ErrBundleStr As String = String.Empty

            Try

                REM EASIER TO CREATE TEXT FORM OF BUNDLE ENTRY TO DEBUG
                With a_Bundle

                    ErrBundleStr = .PalletId.ToString & "," & _
                    .ObservationTime.ToString & "," & _
                    .Type & "," & _
                    .Status & "," & _
                    .RFIDEPC & "," & _
                    .RFIDTID & "," & _
                    .ObsTypeAsCode & "," & _
                    .PalletEPC

                End With

                ' PalletId comes from AddPallet_Bundles and links the bundle to the pallet's
                ' RecordId; PalletEPC is the column used later to select and delete the bundle.
                Dim sql As String = String.Format("INSERT INTO BundleLog (PalletId,Timestamp,Type,Status,TagEPC,TagTID,PalletEPC,Portal) VALUES ({0},{1},{2},{3},{4},{5},{6},{7})", _
                    AsValueString(a_Bundle.PalletId), _
                    AsValueString(a_Bundle.ObservationTime, "", False), _
                    AsValueString(a_Bundle.Type, 50, True), _
                    AsValueString(a_Bundle.Status, 50, True), _
                    AsValueString(a_Bundle.RFIDEPC, 60, False), _
                    AsValueString(a_Bundle.RFIDTID, 60, True), _
                    AsValueString(a_Bundle.PalletEPC, 60, True), _
                    AsValueString(a_Bundle.Portal, 18, False))


                ' Success requires exactly one affected row.
                InsertBundle = Me.ExecuteNonQuery(sql) = 1

            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Error Saving Pallet {0}", {ex.Message})
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Error Saving Pallet Entry is in the Format: {0}", {ErrBundleStr})
                Return False
            End Try

        End Function

        REM Read All Bundles for a pallet, use EPC as ID, Save to List(Bundles)
        Public Function TrySelectBundles(ByVal PalletEPC As String, ByRef LBundles As List(Of Bundle)) As Boolean

            Dim result As Boolean = False

            Try

                ' Matches on PalletEPC with no ORDER BY, so the bundles come back in whatever
                ' order the engine returns them.
                Dim ComString As String = String.Format("SELECT RecordId,PalletId,Timestamp,Type,Status,TagEPC,TagTID,PalletEPC,Portal FROM BundleLog WHERE PalletEPC={0}", AsValueString(PalletEPC, 60, True))

                ' The list is replaced before the query runs, so the caller receives an empty list
                ' when no bundle matches, and a partial list if reading stops on an error.
                LBundles = New List(Of Bundle)()

                Dim ObservationReader As SqlServerCe.SqlCeDataReader = _
                    Me.ExecuteQuery(ComString)

                If ObservationReader IsNot Nothing Then
                    Try

                        While ObservationReader.Read
                            Dim myBundle As New Bundle
                            myBundle.RecordId = CType(ObservationReader("RecordId"), Integer)
                            myBundle.PalletId = GetIntegerValue(ObservationReader("PalletId"), -1)
                            myBundle.ObservationTime = GetDateValue(ObservationReader("Timestamp"), Nothing)
                            myBundle.Type = GetStringValue(ObservationReader("Type"), "")
                            myBundle.Status = GetStringValue(ObservationReader("Status"), "")
                            myBundle.RFIDEPC = GetStringValue(ObservationReader("TagEPC"), "", True)
                            Logger.AppLogger.LogMsg(LogLevel.DEBUG, "Reading Bundle Record Type {0}", {myBundle.RFIDEPC})
                            myBundle.RFIDTID = GetStringValue(ObservationReader("TagTID"), "")
                            myBundle.PalletEPC = GetStringValue(ObservationReader("PalletEPC"), "")
                            myBundle.Portal = GetStringValue(ObservationReader("Portal"), "")
                            LBundles.Add(myBundle)
                        End While

                        ' True once all rows are read, including when there were none.
                        result = True

                    Catch ex As Exception
                        Logger.AppLogger.LogMsg(LogLevel.ERR, "Error trying to execute fetch of Observation record from store {0}", {ex})
                        result = False
                    Finally
                        ObservationReader.Close()
                    End Try
                End If

            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Error trying to execute fetch of Observation record from store {0}", {ex})
            End Try

            Return result


        End Function

        REM Read the first Bundle from BundleLog
        Public Function TrySelectBundle(ByRef BundleKey As Integer, ByRef a_NextBundle As Bundle) As Boolean

            Dim result As Boolean = False

            Try

                ' TOP 1 by RecordId ascending returns the oldest bundle without deleting it.
                Dim BundleReader As SqlServerCe.SqlCeDataReader = _
                    Me.ExecuteQuery("SELECT TOP (1) RecordId,PalletId,Timestamp,Type,Status,TagEPC,TagTID,PalletEPC,Portal FROM BundleLog ORDER BY RecordId ASC")

                If BundleReader IsNot Nothing Then
                    Try

                        If BundleReader.Read Then
                            a_NextBundle = New Bundle
                            BundleKey = CType(BundleReader("RecordId"), Integer)
                            a_NextBundle.PalletId = GetIntegerValue(BundleReader("PalletId"), -1)
                            a_NextBundle.ObservationTime = GetDateValue(BundleReader("Timestamp"), Nothing)
                            a_NextBundle.Type = GetStringValue(BundleReader("Type"), "")
                            a_NextBundle.Status = GetStringValue(BundleReader("Status"), "")
                            Dim EPCText As String = GetStringValue(BundleReader("TagEPC"), Nothing)
                            ' Here the EPC text is parsed into TagId through
                            ' EPCEncodingFactory.TryParse; RFIDEPC is not set by this method.
                            EPCEncodingFactory.TryParse(EPCText, a_NextBundle.TagId)
                            a_NextBundle.RFIDTID = GetStringValue(BundleReader("TagTID"), "")
                            a_NextBundle.PalletEPC = GetStringValue(BundleReader("PalletEPC"), "")
                            a_NextBundle.Portal = GetStringValue(BundleReader("Portal"), "")
                            result = True
                        End If

                    Catch ex As Exception
                        Logger.AppLogger.LogMsg(LogLevel.ERR, "Error trying to execute fetch of Observation record from store {0}", {ex})
                        result = False
                    Finally
                        BundleReader.Close()
                    End Try
                End If

            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Error trying to execute fetch of Observation record from store {0}", {ex})
            End Try

            Return result

        End Function

        Public Function PalletExists(ByVal epc As String) As Boolean
            ' Starts at True, so a query error reports the pallet as present; only a count of zero
            ' returned without error gives False.
            PalletExists = True
            Try

                Dim ObservationsExist As String = _
                    String.Format("SELECT COUNT(TagEPC) from PalletLog WHERE TagEPC = {0}", AsValueString(epc, 60, False))

                If Me.ExecuteCountQuery(ObservationsExist) = 0 Then
                    Return False
                End If

            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "CheckPalletRecordExists: {0}", {ex.Message})
            End Try

        End Function

        REM Delete the Bundle records of a pallet
        Public Function DeleteTagRecords(ByVal PalletEPC As String) As Boolean

            Dim result As Boolean = False

            Try

                ' Uses a @p0 parameter passed through the ExecuteNonQuery overload instead of a
                ' built literal.
                Dim sql As String = "DELETE FROM BundleLog WHERE PalletEPC=@p0"

                ' Zero deleted rows still count as success, so a pallet that has no bundles passes
                ' on to DeletePalletRecords.
                If Me.ExecuteNonQuery(sql, PalletEPC) >= 0 Then
                    result = True
                End If
                DeleteTagRecords = result

            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Error deleting bundles of pallet {0}", {ex})
                Return False
            End Try

        End Function

        REM Count of Pallet Records for Splitting Pallets
        Public Function GetPalletRowCount() As Integer
            ' Seeds and reloads the cached pallet count; bundles are not included.
            GetPalletRowCount = Me.ExecuteSingleIntegerQuery("SELECT COUNT(*) from PalletLog")
        End Function

        ''' <summary>
        ''' Only Timestamp, Type, Status, TagEPC, TagTID and Portal are stored, so the other Pallet
        ''' fields are not kept and TryGetPallet returns them at their defaults.
        ''' </summary>
        Public Function InsertPallet(ByVal a_Pallet As Pallet) As Boolean

            Try
                REM Log an Pallet Register
                Dim sql As String = String.Format("INSERT INTO PalletLog (Timestamp,Type,Status,TagEPC,TagTID,Portal) VALUES ({0},{1},{2},{3},{4},{5})", _
                    AsValueString(a_Pallet.ObservationTime, "", False), _
                    AsValueString(a_Pallet.Type, 50, True), _
                    AsValueString(a_Pallet.Status, 50, True), _
                    AsValueString(a_Pallet.RFIDEPC, 60, False), _
                    AsValueString(a_Pallet.RFIDTID, 60, True), _
                    AsValueString(a_Pallet.Portal, 18, False))


                ' Success requires exactly one affected row.
                InsertPallet = Me.ExecuteNonQuery(sql) = 1

            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Error Saving Pallet {0}", {ex.Message})
                Return False
            End Try

        End Function

        REM Find the RecordId of the pallet with this Pallet.EPC
        Public Function TryGetPalletId(ByVal NewPalletEPC As String, ByRef PalletId As ULong) As Boolean

            Dim result As Boolean = False

            Try

                ' Matches on TagEPC with no ORDER BY; the first row the reader returns gives the
                ' id.
                Dim ComString As String = _
                    String.Format("SELECT RecordId from PalletLog WHERE TagEPC={0}", AsValueString(NewPalletEPC, 60, False))

                Dim PalletReader As SqlServerCe.SqlCeDataReader = _
                    Me.ExecuteQuery(ComString)

                If PalletReader IsNot Nothing Then
                    Try

                        If PalletReader.Read Then
                            ' RecordId is read as Integer and then stored in the ULong parameter.
                            PalletId = CType(PalletReader("RecordId"), Integer)
                            result = True
                        End If

                    Catch ex As Exception
                        Logger.AppLogger.LogMsg(LogLevel.ERR, "Error trying to execute count on PalletLog {0}", {ex})
                        result = False
                    Finally
                        PalletReader.Close()
                    End Try
                End If

            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Failed to find PalletEPC with Ex {0}", {ex.Message})
            End Try

            ' False when no pallet has that EPC or the query fails, and PalletId then keeps its
            ' earlier value.
            Return result

        End Function

        REM Read Next Pallet from PalletLog
        Public Function TrySelectPallet(ByRef PalletKey As String, ByRef NextPallet As Pallet) As Boolean
            REM MUSTN'T DO DELETE
            Dim result As Boolean = False

            Try

                Dim ObservationReader As SqlServerCe.SqlCeDataReader = _
                    Me.ExecuteQuery("SELECT TOP (1) RecordId,Timestamp,Type,Status,TagEPC,TagTID,Portal FROM PalletLog ORDER BY RecordId ASC")

                REM this order by must always fetch the earliest records
                REM it must never "bounce", 1 then 2 then 4 then 3...

                If ObservationReader IsNot Nothing Then
                    Try

                        If ObservationReader.Read Then
                            NextPallet = New Pallet
                            With NextPallet
                                ' RecordId is stored on the pallet but is not used as the delete
                                ' key.
                                .RecordId = CType(ObservationReader("RecordId"), Long)
                                .ObservationTime = GetDateValue(ObservationReader("Timestamp"), Nothing)
                                .Type = GetStringValue(ObservationReader("Type"), "")
                                .Status = GetStringValue(ObservationReader("Status"), "")
                                .RFIDEPC = GetStringValue(ObservationReader("TagEPC"), "", True)
                                Logger.AppLogger.LogMsg(LogLevel.DEBUG, "Reading Pallet Type {0}", {.RFIDEPC})
                                .RFIDTID = GetStringValue(ObservationReader("TagTID"), "")
                                .Portal = GetStringValue(ObservationReader("Portal"), "")

                                ' PalletKey receives the EPC because pallets are deleted by TagEPC,
                                ' not by RecordId.
                                PalletKey = .RFIDEPC
                                result = True
                            End With

                        End If
                    Catch ex As Exception
                        Logger.AppLogger.LogMsg(LogLevel.ERR, "Error trying to execute fetch of Observation record from store {0}", {ex})
                        result = False
                    Finally
                        ObservationReader.Close()
                    End Try
                End If

            Catch ex As Exception

                Logger.AppLogger.LogMsg(LogLevel.ERR, "Error trying to execute fetch of Observation record from store {0}", {ex})

            End Try

            Return result

        End Function

        Public Function BundleExists(ByVal epc As String) As Boolean
            ' Starts at True, so a query error reports the bundle as present; only a count of zero
            ' returned without error gives False.
            BundleExists = True
            Try

                Dim BundlesExist As String = _
                    "SELECT COUNT(TagEPC) from BundleLog WHERE TagEPC = @p0"

                If Me.ExecuteCountQuery(BundlesExist, epc) = 0 Then
                    Return False
                End If

            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Failed to find PalletEPC with Ex {0}", {ex.Message})
            End Try

        End Function

        REM Delete Pallet record by EPC
        Public Function DeletePalletRecords(ByVal PalletEPC As String) As Boolean
            DeletePalletRecords = False

            Try

                ' Deletes every PalletLog row with that EPC, not just the oldest one.
                Dim sql As String = String.Format("DELETE FROM PalletLog WHERE [TagEPC]={0}", AsValueString(PalletEPC, 60, False))

                REM Return result of invoke as DELETED ROW
                DeletePalletRecords = (Me.ExecuteNonQuery(sql) >= 0)

            Catch ex As Exception
                Logger.AppLogger.LogMsg(LogLevel.ERR, "Error deleting pallet {0}", {ex})
                Return False
            End Try

        End Function

    End Class
End Class
