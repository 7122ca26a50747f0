' Keeps one shared SQLite connection and command for the scan database, and exposes helpers to
' open it, shape tables, and write and read transponder rows. BD_Start must open Conn before any
' other call. BD_Create and BD_AddColumn build or extend a table, and BD_FindColumn checks for a
' column through a cached DataTable. BD_Save writes one row per transponder under a profile,
' satellite id and scan time. The two list loaders group those rows into one combo-box entry per
' scan, and BD_LoadTransponders reads one scan's rows back into SEARCH_RESULT_PLUS values. Every
' helper except BD_Stop holds sqlLock while it uses the shared Cmd.
Imports System.Data.SQLite
Imports System.Text

Module mod_DB_INI

#Region "DataTables"
    ''' <summary>
    ''' Only names the reports table here; helpers with a TableName parameter shadow this constant,
    ''' and both list loaders write Reports directly into their SQL.
    ''' </summary>
    Public Const TableName As String = "Reports"
#End Region

#Region "IniFile"
    Public IniStreamReader As New IniFile
    Public IniConfig As New IniFile
#End Region

#Region "BD"
    ''' <summary>
    ''' The single connection behind Cmd; BD_Start opens it, BD_Stop closes it, and BD_FindColumn
    ''' builds its own connection from it.
    ''' </summary>
    Public Conn As New SQLiteConnection
    ''' <summary>
    ''' Created once from Conn before Conn is opened, then reused by every helper with a new
    ''' CommandText, so two threads must not touch it at once; that is what sqlLock guards.
    ''' </summary>
    Public Cmd As SQLiteCommand = Conn.CreateCommand
    ''' <summary>
    ''' The columns of the table BD_FindColumn last read, filled again for another TableName and
    ''' cleared by BD_AddColumn.
    ''' </summary>
    Dim bd_findColumn_cache As New DataTable
#End Region

#Region "Funciones"

    Public Sub BD_Start(FilePath As String)
        Try
            SyncLock sqlLock
                ' For example, a FilePath of reports.db gives "Data Source=reports.db;".
                Conn.ConnectionString = String.Format("Data Source={0};", FilePath)
                Conn.Open()
                Cmd.CommandText = "PRAGMA synchronous = OFF"
                Cmd.ExecuteNonQuery()
            End SyncLock
        Catch ex As Exception
            MessageBox.Show("Database problem detected: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & "File: " & FilePath, "DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If MessageBox.Show("Do you want to create a new database?" & vbCrLf &
                "All data will be cleared (reports, favorites and blacklist items). Profiles will be still there after this.",
                "Database", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Try
                    ' Only an empty marker file is written here and the database file stays as it
                    ' is; WorkDir is joined to the name without a separator, so it must already
                    ' end with one.
                    System.IO.File.Create(SD.PATH.WorkDir & "db.delete").Close()
                    MessageBox.Show("The database will be deleted when restart EBSpro.", "DataBase", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Restarts the application, so nothing after this line runs on success.
                    Application.Restart()
                Catch exx As Exception
                    ' Reached only if the marker file cannot be created or the restart fails.
                    D("create_new_db: " & exx.Message, DebugType.ShowError)
                    D("create_new_db: " & exx.StackTrace, DebugType.ShowError)
                    MessageBox.Show("Failed.", "DataBase", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Else
                ' The End that follows stops the process at once, without the usual form shutdown.
                MessageBox.Show("We can't continue without a working database ... bye!")
                End
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other helpers it does not take sqlLock, and it forces a full garbage collection
    ''' after closing the connection.
    ''' </summary>
    Public Sub BD_Stop()
        Conn.Close()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Uses IF NOT EXISTS, so calling it on an existing table does nothing and leaves that table's
    ''' columns unchanged; later columns must come through BD_AddColumn.
    ''' </summary>
    Public Sub BD_Create(ByVal TableName As String)
        Try
            SyncLock sqlLock
                ' The order of these columns sets the ordinals BD_LoadTransponders reads by, from
                ' id at 0 to data at 34, so a reorder or insert here shifts every GetInt64 index
                ' there; TableName is joined into the text unquoted.
                Cmd.CommandText = "CREATE TABLE IF NOT EXISTS " & TableName & " (" &
                        "id VARCHAR( 4, 4 ), " &
                        "datetime INTEGER, " &
                        "dev VARCHAR, " &
                        "scantime INTEGER, " &
                        "freq INTEGER, " &
                        "pol INTEGER, " &
                        "sr INTEGER, " &
                        "std INTEGER, " &
                        "mod INTEGER, " &
                        "fec INTEGER, " &
                        "inv INTEGER, " &
                        "rolloff INTEGER, " &
                        "pilot INTEGER, " &
                        "frm INTEGER, " &
                        "ct INTEGER, " &
                        "st INTEGER, " &
                        "mis INTEGER, " &
                        "issyi INTEGER, " &
                        "npd INTEGER, " &
                        "cw INTEGER, " &
                        "br INTEGER, " &
                        "rf INTEGER, " &
                        "snr INTEGER, " &
                        "locktime INTEGER, " &
                        "user_info TEXT DEFAULT ( '' ), " &
                        "info TEXT DEFAULT ( '' ), " &
                        "tp_count INTEGER, " &
                        "feedtype INTEGER, " &
                        "timestamp_tp INTEGER, " &
                        "profile_id INTEGER DEFAULT(0), " &
                        "pls_mode INTEGER DEFAULT(3), " &
                        "pls_code INTEGER DEFAULT(0), " &
                        "bs_mode INTEGER DEFAULT(-1), " &
                        "serv_cnt INTEGER DEFAULT(0), " &
                        "data TEXT DEFAULT ( ' ' ))"
                ' A failing CREATE is only passed to D and not rethrown, so the caller cannot tell
                ' whether the table exists.
                Try
                    Cmd.ExecuteNonQuery()
                Catch ex As SQLiteException
                    D(ex.Message, DebugType.ShowError)
                    D(ex.StackTrace, DebugType.ShowError)
                End Try
            End SyncLock
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True once the ALTER runs; only SQLiteException is caught, so other failures reach
    ''' the caller.
    ''' </summary>
    Public Function BD_AddColumn(ByVal ColumnName As String, ByVal c_type As String, ByVal TableName As String, Optional DefaultValue As String = "") As Boolean
        Try
            ' DefaultValue is inserted raw, so a text default needs its own quotes; for example
            ' ("serv_cnt", "INTEGER", "Reports", "0") gives ALTER TABLE Reports ADD COLUMN
            ' serv_cnt INTEGER DEFAULT(0).
            If DefaultValue.Length > 0 Then
                DefaultValue = "DEFAULT(" & DefaultValue & ")"
            End If
            SyncLock sqlLock
                Cmd.CommandText = "ALTER TABLE " & TableName & " ADD COLUMN " & ColumnName & " " & c_type & " " & DefaultValue
                D("BD_AddColumn: " & ColumnName & " - " & c_type & " - " & DefaultValue & " in " & TableName, DebugType.ShowDate)
                Cmd.ExecuteNonQuery()
                ' Resets the cache even when it holds another table, so the next BD_FindColumn
                ' reads the columns again.
                bd_findColumn_cache = New DataTable
            End SyncLock
            Return True
        Catch ex As SQLiteException
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when ColumnName matches a column caption of TableName and False when it does
    ''' not. It also returns False when the table cannot be read, so a missing table looks like a
    ''' missing column.
    ''' </summary>
    Public Function BD_FindColumn(ByVal ColumnName As String, TableName As String) As Boolean
        Try
            SyncLock sqlLock
                D("BD_FindColumn: " & ColumnName & ", table: " & TableName, DebugType.ShowElapsedTime, 5)
                ' A cache with no columns counts as empty; otherwise it is reused only when it was
                ' filled for the same TableName.
                If bd_findColumn_cache.Columns.Count = 0 OrElse bd_findColumn_cache.TableName <> TableName Then
                    bd_findColumn_cache = New DataTable(TableName)
                    Using findCmd As New SQLiteCommand
                        findCmd.CommandText = "SELECT * FROM " & TableName
                        ' Fill runs on a separate connection built from Conn instead of the shared
                        ' Cmd; the adapter opens and closes that connection itself.
                        Using findConn As New SQLiteConnection(Conn)
                            Using connAdapter As New SQLiteDataAdapter
                                findCmd.Connection = findConn
                                connAdapter.SelectCommand = findCmd
                                ' SELECT * loads every row as well as the columns, so a first
                                ' check on a large table costs a full read.
                                connAdapter.Fill(bd_findColumn_cache)
                            End Using
                        End Using
                    End Using
                Else
                    D("Warning: To speed-up the BD_FindColumn we're using local cache this time.", DebugType.ShowDate, 5)
                End If
                D("BD_FindColumn: count: " & bd_findColumn_cache.Columns.Count - 1, DebugType.ShowElapsedTime, 5)
                For x = 0 To bd_findColumn_cache.Columns.Count - 1
                    ' Adapter-filled columns get the result column names as captions, so this
                    ' compares against the table's own column names.
                    If ColumnName = bd_findColumn_cache.Columns(x).Caption Then
                        Return True
                    End If
                Next
                Return False
            End SyncLock
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs any statement on the shared Cmd and returns False only on an SQLiteException; other
    ''' exceptions are not caught here.
    ''' </summary>
    Public Function BD_Execute(ByVal Query As String) As Boolean
        SyncLock sqlLock
            Cmd.CommandText = Query
            Try
                Cmd.ExecuteNonQuery()
                Return True
            Catch ex As SQLiteException
                D(ex.Message, DebugType.ShowError)
                D(ex.StackTrace, DebugType.ShowError)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Writes or updates one row per item with Freq &gt; 0. SaveItemsCnt is set, and True returned,
    ''' only when at least one item was processed; BS_Mode of -1 stands for SD.SETTINGS.BLScanMode.
    ''' </summary>
    Public Function BD_Save(Table As String, Profile_ID As Long, SatID As String,
                            DateTimeScan As Long, ElapsedTimeScan As Long, Data() As SEARCH_RESULT_PLUS,
                            Optional UpdateItemReportData As Boolean = False, Optional ByRef SaveItemsCnt As Integer = 0, Optional BS_Mode As Integer = -1) As Boolean
        Try
            Dim outp As Integer
            Dim saved_cnt As Integer
            SyncLock sqlLock
                D("Start BD_Save(). Table: " & Table & ", ProfileID: " & Profile_ID &
                      ", SatID: " & SatID & ", Items to save: " & Data.Count & ", DataTimeScan: " & DateTimeScan, DebugType.ShowElapsedTime, )
                For Each item In Data
                    ' For the Fav table each item is first checked against existing rows with the
                    ' same freq, pol and profile_id; the quoted values still match the INTEGER
                    ' columns through SQLite's column affinity.
                    If Table = "Fav" Then
                        Cmd.CommandText = "SELECT freq, pol, profile_id from " & Table & " where freq = '" & item.Freq & "' AND pol = '" & item.Pol & "' AND profile_id = '" & Profile_ID & "' ORDER BY datetime ASC"
                        Cmd.ExecuteNonQuery()
                        Using reader As SQLiteDataReader = Cmd.ExecuteReader
                            While reader.Read()
                                If UpdateItemReportData = False Then
                                    MessageBox.Show("It is already on the favourites list." & vbCrLf & vbCrLf &
                                                    Freq(reader.GetInt64(0), False, True) & "@" & Pol(reader.GetInt64(1)), "Favorites",
                                                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ' Continue For leaves both the While and the Using and moves
                                    ' to the next item in Data, so a duplicate favourite is
                                    ' neither written nor counted; with UpdateItemReportData set,
                                    ' the loop only reads through the matches.
                                    Continue For
                                End If
                            End While
                        End Using
                    End If
                    ' Items with Freq of 0 or below are skipped, are not counted in saved_cnt, and
                    ' leave only a D call.
                    If item.Freq > 0 Then
                        If UpdateItemReportData = True Then
                            ' The update changes only user_info, info and feedtype on rows that
                            ' match freq, pol, profile and satellite id; the other parameters
                            ' bound below are not used by this statement.
                            Cmd.CommandText = "UPDATE " & Table & " SET user_info=@user_info, info=@info, feedtype=@feedtype where freq = '" & item.Freq & "' AND pol = '" & item.Pol & "' AND profile_id = '" & Profile_ID & "' AND id = '" & Replace(SatID, "'", "''") & "'"
                        Else
                            Cmd.CommandText = "INSERT INTO " & Table & " " &
                                "(id, datetime, dev, scantime, freq, pol, sr, std, mod, fec, inv, rolloff, pilot, frm, ct, st, mis, issyi, npd, cw, br, rf, snr, locktime, user_info, info, tp_count, feedtype, timestamp_tp, profile_id, pls_mode, pls_code, bs_mode, serv_cnt, data) " &
                                "VALUES (@id, @datetime, @dev, @scantime, @freq, @pol, @sr, @std, @mod, @fec, @inv, @rolloff, @pilot, @frm, @ct, @st, @mis, @issyi, @npd, @cw, @br, @rf, @snr, @locktime, @user_info, @info, @tp_count, @feedtype, @timestamp_tp, @profile_id, @pls_mode, @pls_code, @bs_mode, @serv_cnt, @data)"
                        End If
                        ' Counted before the statement runs, and an UPDATE counts even when no row
                        ' matches; a failing execute instead ends in the Catch, which returns
                        ' False.
                        saved_cnt += 1

                        ' A PLS pair of 0 and 0 is stored as mode 2; BD_LoadTransponders turns a
                        ' loaded 0/0 pair into mode 3.
                        If item.PLS_code = 0 And item.PLS_mode = 0 Then item.PLS_mode = 2
                        ' An empty report text becomes the current date and time as a string, an
                        ' empty Info becomes "-", and an empty Device becomes SD.DEVICE.name.
                        If item.Report_Text = String.Empty Then item.Report_Text = Date.Now
                        If item.Info = String.Empty Then item.Info = "-"
                        If item.Device = String.Empty Then item.Device = SD.DEVICE.name

                        Cmd.Parameters.AddWithValue("@id", SatID)
                        Cmd.Parameters.AddWithValue("@datetime", DateTimeScan)
                        Cmd.Parameters.AddWithValue("@dev", item.Device)
                        Cmd.Parameters.AddWithValue("@scantime", ElapsedTimeScan)
                        Cmd.Parameters.AddWithValue("@freq", item.Freq)
                        Cmd.Parameters.AddWithValue("@pol", item.Pol)
                        Cmd.Parameters.AddWithValue("@sr", item.SR)
                        Cmd.Parameters.AddWithValue("@std", item.StdType)
                        Cmd.Parameters.AddWithValue("@mod", item.ModType)
                        Cmd.Parameters.AddWithValue("@fec", item.FEC)
                        Cmd.Parameters.AddWithValue("@inv", item.Inversion)
                        Cmd.Parameters.AddWithValue("@rolloff", item.RollOff)
                        Cmd.Parameters.AddWithValue("@pilot", item.Pilot)
                        Cmd.Parameters.AddWithValue("@frm", item.Frame)
                        Cmd.Parameters.AddWithValue("@ct", item.CodingType)
                        Cmd.Parameters.AddWithValue("@st", item.StreamType)
                        Cmd.Parameters.AddWithValue("@mis", item.MIS)
                        Cmd.Parameters.AddWithValue("@issyi", item.ISSYI)
                        Cmd.Parameters.AddWithValue("@npd", item.NPD)
                        Cmd.Parameters.AddWithValue("@cw", item.CW)
                        Cmd.Parameters.AddWithValue("@br", item.BitRate)
                        Cmd.Parameters.AddWithValue("@rf", item.RFLevel)
                        Cmd.Parameters.AddWithValue("@snr", item.SNR)
                        Cmd.Parameters.AddWithValue("@locktime", item.LockTime)
                        Cmd.Parameters.AddWithValue("@user_info", item.Report_Text)
                        Cmd.Parameters.AddWithValue("@info", item.Info)
                        ' tp_count is the number of items with Freq > 0, the rows this call writes
                        ' to Reports, stored the same on every row of this call. BD_LoadReportsList2
                        ' uses it to decide where one scan ends.
                        Cmd.Parameters.AddWithValue("@tp_count", Data.Count(Function(x) x.Freq > 0))
                        Cmd.Parameters.AddWithValue("@feedtype", item.Report_Type)
                        Cmd.Parameters.AddWithValue("@timestamp_tp", item.Timestamp)
                        Cmd.Parameters.AddWithValue("@profile_id", Profile_ID)
                        Cmd.Parameters.AddWithValue("@pls_mode", item.PLS_mode)
                        Cmd.Parameters.AddWithValue("@pls_code", item.PLS_code)
                        ' An explicit BS_Mode is stored as given; -1, the default, stores the
                        ' BLScanMode setting as an integer.
                        Cmd.Parameters.AddWithValue("@bs_mode", If(BS_Mode = -1, CInt(SD.SETTINGS.BLScanMode), BS_Mode))
                        Cmd.Parameters.AddWithValue("@serv_cnt", item.Serv_cnt)
                        ' Joins bs_req_cnt and the rounded bs_ttl_avg / bs_req_cnt with "|", for
                        ' example 4 and 1000 give "4|250"; these come from outside the item, so
                        ' every row of the call gets the same text, and BD_LoadTransponders splits
                        ' it back apart.
                        Cmd.Parameters.AddWithValue("@data", bs_req_cnt & "|" & Math.Round(bs_ttl_avg / bs_req_cnt))

                        ' outp keeps only the last statement's affected-row count, and is used
                        ' just for the closing D call.
                        outp = Cmd.ExecuteNonQuery()
                    Else
                        D("BD_Save ... excepción!", DebugType.ShowDate)
                    End If
                Next
                D("End BD_Save(). Total items saved: " & saved_cnt & ", last query code: " & outp, DebugType.ShowElapsedTime, )
                ' With no rows written, for example an empty Data or only duplicates and zero
                ' frequencies, SaveItemsCnt keeps the caller's value and False is returned.
                If saved_cnt > 0 Then
                    SaveItemsCnt = saved_cnt
                    Return True
                Else
                    Return False
                End If
            End SyncLock

        Catch ex As Exception
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True after every delete runs, even when nothing matched; an empty Items runs no
    ''' statement and still returns True.
    ''' </summary>
    Public Function BD_RemoveItems(ByVal Table As String, ByVal Items() As SEARCH_RESULT_PLUS, ByVal ProfileID As Integer) As Boolean
        Try
            D("Start", DebugType.ShowElapsedTime)
            Dim itm As New SEARCH_RESULT_PLUS
            SyncLock sqlLock
                For Each itm In Items
                    ' Matches on profile, freq and pol only, so rows with that frequency and
                    ' polarity are removed for every satellite id and scan time in the table.
                    Cmd.CommandText = "DELETE FROM " & Table & " WHERE(profile_id = '" & ProfileID & "' AND freq = '" & itm.Freq & "' AND pol = '" & itm.Pol & "')"
                    Cmd.ExecuteNonQuery()
                Next
            End SyncLock
            Return True
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes every row of TableName that has this id and profile_id, which covers all scans of
    ''' one satellite under one profile.
    ''' </summary>
    Public Sub BD_RemoveProfile(ByVal TableName As String, ByVal ID As String, ByVal ProfileID As Integer)
        Try
            D("BD_RemoveProfile (" & TableName & ", " & ID & ", " & ProfileID & ")", DebugType.ShowElapsedTime)
            SyncLock sqlLock
                ' Single quotes in ID are doubled so the value stays inside its SQL string
                ' literal.
                Cmd.CommandText = "DELETE FROM " & TableName & " WHERE(id = '" & Replace(ID, "'", "''") & "' AND profile_id = '" & ProfileID & "')"
                Cmd.ExecuteNonQuery()
            End SyncLock
            D("End", DebugType.ShowElapsedTime)
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
            MessageBox.Show("Error deleting satellite scans", "Database")
        End Try
    End Sub

    ''' <summary>
    ''' Builds one combo-box entry per distinct datetime in Reports for the profile and satellite,
    ''' optionally after fixed header entries; each entry's Value holds that scan's datetime, the
    ''' key BD_LoadTransponders filters Reports rows by.
    ''' </summary>
    Public Function BD_LoadReportsList(ProfileID As Long, SatID As String,
                                       ByRef itms As ComboBoxItem(), Optional just_reports As Boolean = False) As Boolean
        Try
            SyncLock sqlLock
                Dim swatch As New Stopwatch
                swatch.Start()
                D("BD_LoadReportsList: ProfileID: " & ProfileID & ", SatID: " & SatID, DebugType.ShowElapsedTime, )
                Dim items_arr_dates As New List(Of Decimal)
                Dim cbitem As New ComboBoxItem
                Dim cblist As New List(Of ComboBoxItem)
                Dim serv_sum As Integer = 0
                Dim report_no As Integer = 0
                Dim last_report As Decimal = 0

                Cmd.CommandText = "SELECT datetime, dev, tp_count, bs_mode, scantime, serv_cnt FROM Reports where profile_id = '" & ProfileID & "' AND id = '" & Replace(SatID, "'", "''") & "' ORDER BY datetime ASC"
                Using reader As SQLiteDataReader = Cmd.ExecuteReader
                    ' The header entries come first, with Values "Empty", "Fav" and, when SatFeeds
                    ' is enabled, "SatFeeds"; just_reports leaves them out.
                    If just_reports = False Then
                        cbitem.Text = "<>"
                        cbitem.Value = "Empty"
                        cblist.Add(cbitem)

                        cbitem = New ComboBoxItem
                        cbitem.Text = "Favorites"
                        cbitem.Value = "Fav"
                        cblist.Add(cbitem)

                        If SD.SETTINGS.SatFeedsEnabled = True Then
                            cbitem = New ComboBoxItem
                            cbitem.Text = "SatFeeds Network"
                            cbitem.Value = "SatFeeds"
                            cblist.Add(cbitem)
                        End If
                    End If
                    While reader.Read()
                        Dim scanmode As String
                        ' Stored bs_mode -1 shows as UNKNOWN, 2 as INI File and NULL as NULL; any
                        ' other number uses its BLScanMode name.
                        If reader.IsDBNull(3) = False Then
                            If reader.GetInt64(3) = -1 Then
                                scanmode = "UNKNOWN"
                            ElseIf reader.GetInt64(3) = 2 Then
                                scanmode = "INI File"
                            Else
                                scanmode = [Enum].GetName(GetType(BLScanMode), reader.GetInt64(3))
                            End If
                        Else
                            scanmode = "NULL"
                        End If
                        ' Rows come sorted by datetime, so the rows of one scan are adjacent; a
                        ' repeat of last_report rewrites the current entry instead of adding one.
                        ' For example, three rows at datetime 500 with serv_cnt 2, -1 and 3 give
                        ' one entry reading "3 @ ... | Serv: 5".
                        If reader.GetDecimal(0) = last_report Then
                            report_no += 1
                            ' A negative serv_cnt adds 0 to the sum.
                            serv_sum += IIf(reader.GetInt64(5) > 0, reader.GetInt64(5), 0)
                            cbitem.Text = GetLocalTimeFromUtcTimestamp(reader.GetDecimal(0), "dd MMMM, yyyy - HH:mm ss") & " | " & reader.GetString(1) & " | " & scanmode & " | " & report_no & " @ " & MilliSecToHMS(reader.GetInt64(4), False) & " | Serv: " & serv_sum
                            cbitem.Value = reader.GetDecimal(0)
                        Else
                            serv_sum = IIf(reader.GetInt64(5) > 0, reader.GetInt64(5), 0)
                            report_no = 1
                            cbitem = New ComboBoxItem
                            ' The text takes the device and scan time from the first row of the
                            ' scan, and later rows of the same scan rewrite them.
                            cbitem.Text = GetLocalTimeFromUtcTimestamp(reader.GetDecimal(0), "dd MMMM, yyyy - HH:mm ss") & " | " & reader.GetString(1) & " | " & scanmode & " | " & report_no & " @ " & MilliSecToHMS(reader.GetInt64(4), False) & " | Serv: " & serv_sum
                            cbitem.Value = reader.GetDecimal(0)
                            cblist.Add(cbitem)
                            last_report = reader.GetDecimal(0)
                        End If
                    End While
                End Using
                D("Total scans for the SATID " & SatID & ", profile: " & ProfileID & ": " & items_arr_dates.Count, DebugType.ShowDate)
                itms = cblist.ToArray
                swatch.Stop()
                D("BD_LoadReportsList: END, measure: " & swatch.ElapsedMilliseconds & " ms", DebugType.ShowElapsedTime, 0)
                Return True
            End SyncLock
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Groups rows by their stored tp_count instead of by datetime: each row builds an entry, and
    ''' only the entry from a scan's last row is added to the list.
    ''' </summary>
    Public Function BD_LoadReportsList2(ProfileID As Long, SatID As String,
                                       ByRef itms As ComboBoxItem(), Optional just_reports As Boolean = False) As Boolean
        Try
            SyncLock sqlLock
                D("BD_LoadReportsList: ProfileID: " & ProfileID & ", SatID: " & SatID, DebugType.ShowElapsedTime, )
                Cmd.CommandText = "SELECT datetime, dev, tp_count, bs_mode, scantime, serv_cnt FROM Reports where profile_id = '" & ProfileID & "' AND id = '" & Replace(SatID, "'", "''") & "' ORDER BY datetime ASC"
                Using reader As SQLiteDataReader = Cmd.ExecuteReader
                    Dim cbitem As New ComboBoxItem
                    Dim cblist As New List(Of ComboBoxItem)
                    Dim serv_sum As Integer = 0
                    Dim report_no As Integer = 0
                    If just_reports = False Then
                        cbitem.Text = "<>"
                        cbitem.Value = "Empty"
                        cblist.Add(cbitem)

                        cbitem = New ComboBoxItem
                        cbitem.Text = "Favorites"
                        cbitem.Value = "Fav"
                        cblist.Add(cbitem)

                        If SD.SETTINGS.SatFeedsEnabled = True Then
                            cbitem = New ComboBoxItem
                            cbitem.Text = "SatFeeds Network"
                            cbitem.Value = "SatFeeds"
                            cblist.Add(cbitem)
                        End If
                    End If
                    While reader.Read()
                        Dim scanmode As String
                        If reader.IsDBNull(3) = False Then
                            If reader.GetInt64(3) = -1 Then
                                scanmode = "UNKNOWN"
                            ElseIf reader.GetInt64(3) = 2 Then
                                scanmode = "INI File"
                            Else
                                scanmode = [Enum].GetName(GetType(BLScanMode), reader.GetInt64(3))
                            End If
                        Else
                            scanmode = "NULL"
                        End If
                        ' A NULL serv_cnt resets the running sum to 0, and a negative total is
                        ' raised to 0 on the next line.
                        If reader.IsDBNull(5) = False Then
                            serv_sum += reader.GetInt64(5)
                        Else
                            serv_sum = 0
                        End If
                        If serv_sum < 0 Then serv_sum = 0
                        cbitem = New ComboBoxItem
                        ' The count shown is the row's tp_count, not the number of rows read so
                        ' far.
                        cbitem.Text = GetLocalTimeFromUtcTimestamp(reader.GetDecimal(0), "dd MMMM, yyyy - HH:mm ss") & " | " & reader.GetString(1) & " | BSM: " & scanmode & " | " & reader.GetInt64(2) & " @ " & MilliSecToHMS(reader.GetInt64(4), False) & " | Serv: " & serv_sum
                        cbitem.Value = reader.GetDecimal(0)
                        Dim report_tp_count As Integer = reader.GetInt64(2)
                        report_no += 1
                        ' This works only while each scan's rows are adjacent and number exactly
                        ' tp_count. For example, tp_count 3 with serv_cnt 2, 0 and 4 adds one
                        ' entry at the third row showing "Serv: 6" and then resets both counters.
                        If report_tp_count = report_no Then
                            D(report_no & " itm: " & cbitem.Text, DebugType.ShowDate)
                            cblist.Add(cbitem)
                            report_no = 0
                            serv_sum = 0
                        End If
                    End While
                    itms = cblist.ToArray
                End Using
                D("BD_LoadReportsList: END", DebugType.ShowElapsedTime, 0)
                Return True
            End SyncLock
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the rows of one scan into Data and sets TPCount. It returns True only when at least
    ''' one row was read, and any read or conversion error returns False through the Catch.
    ''' </summary>
    Public Function BD_LoadTransponders(ByVal TableName As String, ProfileID As Long, SatID As String, ByVal lDate As Long, ByRef Data() As SEARCH_RESULT_PLUS, Optional ByRef TPCount As Integer = 0) As Boolean
        Try
            SyncLock sqlLock
                D("Table: " & TableName & ", ProfileID " & ProfileID & "(" & GetLocalTimeFromUtcTimestamp(ProfileID, "yyyy-MM-dd HH.mm.ss") & "), ID: " & SatID & ", Timestamp: " & lDate, DebugType.ShowElapsedTime, 0)
                ' Fav and BlackList rows are read for the profile and satellite at any time, so
                ' lDate only filters the other tables.
                If (TableName = "Fav" Or TableName = "BlackList") Then
                    Cmd.CommandText = "SELECT * from " & TableName & " where profile_id = '" & ProfileID.ToString & "' AND id = '" & Replace(SatID, "'", "''") & "' ORDER BY datetime ASC"
                Else
                    Cmd.CommandText = "SELECT * from " & TableName & " where profile_id = '" & ProfileID.ToString & "' AND id = '" & Replace(SatID, "'", "''") & "' AND datetime = '" & lDate & "' ORDER BY datetime ASC"
                End If
                Dim result As Integer = 0
                ' Data starts with one element, so with no rows the caller gets a single default
                ' item while TPCount is 0 and the result is False.
                Dim tp(0) As SEARCH_RESULT_PLUS
                Using reader As SQLiteDataReader = Cmd.ExecuteReader
                    While reader.Read()
                        ' Grows the array by one element per row, keeping the rows already read.
                        ReDim Preserve tp(result)
                        tp(result).SatID = reader.GetString(0)
                        tp(result).Lock = False
                        ' Columns are read by ordinal in the BD_Create layout: freq 4, pol 5, and
                        ' on to serv_cnt 33 and data 34; locktime, tp_count, profile_id and
                        ' bs_mode are not read back.
                        tp(result).Freq = reader.GetInt64(4)
                        tp(result).Pol = reader.GetInt64(5)
                        tp(result).SR = reader.GetInt64(6)
                        tp(result).StdType = reader.GetInt64(7)
                        tp(result).ModType = reader.GetInt64(8)
                        tp(result).FEC = reader.GetInt64(9)
                        tp(result).Inversion = reader.GetInt64(10)
                        tp(result).RollOff = reader.GetInt64(11)
                        tp(result).Pilot = reader.GetInt64(12)
                        tp(result).Frame = reader.GetInt64(13)
                        tp(result).CodingType = reader.GetInt64(14)
                        tp(result).StreamType = reader.GetInt64(15)
                        tp(result).MIS = reader.GetInt64(16)
                        tp(result).ISSYI = reader.GetInt64(17)
                        tp(result).NPD = reader.GetInt64(18)
                        tp(result).CW = reader.GetInt64(19)
                        tp(result).BitRate = reader.GetInt64(20)
                        tp(result).RFLevel = reader.GetInt64(21)
                        tp(result).SNR = SNR(reader.GetDouble(22), False)
                        tp(result).BER = 0
                        tp(result).Report_Type = reader.GetInt64(27)
                        ' A NULL timestamp_tp falls back to the scan's lDate, and NULL PLS columns
                        ' fall back to mode 3 and code 0.
                        If reader.IsDBNull(28) Then
                            tp(result).Timestamp = lDate
                        Else
                            tp(result).Timestamp = reader.GetInt64(28)
                        End If
                        If reader.IsDBNull(30) Then
                            tp(result).PLS_mode = 3
                        Else
                            tp(result).PLS_mode = reader.GetInt64(30)
                        End If
                        If reader.IsDBNull(31) Then
                            tp(result).PLS_code = 0
                        Else
                            tp(result).PLS_code = reader.GetInt64(31)
                        End If
                        ' A 0/0 PLS pair is read as mode 3, so a pair saved as mode 2 by BD_Save
                        ' keeps mode 2.
                        If tp(result).PLS_mode = 0 And tp(result).PLS_code = 0 Then tp(result).PLS_mode = 3
                        tp(result).Report_Text = reader.GetString(24)
                        tp(result).Info = reader.GetString(25)
                        tp(result).TotalScanTime = reader.GetInt64(3)
                        tp(result).Serv_cnt = reader.GetInt64(33)
                        ' The "count|average" text is used only when it splits into exactly two
                        ' parts: "4|250" sets BS_cnt 4 and BS_ttl_avg 250, a negative part sets
                        ' both to 0, and the default " " leaves both unchanged. A part that is not
                        ' a number makes CDbl throw, and that ends the load.
                        If reader.IsDBNull(34) = False Then
                            Dim arr() As String = Split(reader.GetString(34), "|")
                            If arr.Length = 2 Then
                                If CDbl(arr(0)) >= 0 And CDbl(arr(1)) >= 0 Then
                                    tp(result).BS_cnt = arr(0)
                                    tp(result).BS_ttl_avg = arr(1)
                                Else
                                    tp(result).BS_cnt = 0
                                    tp(result).BS_ttl_avg = 0
                                End If
                            End If
                        End If
                        ' A NULL dev column is shown as "unknown".
                        If reader.IsDBNull(2) Then
                            tp(result).Device = "unknown"
                        Else
                            tp(result).Device = reader.GetString(2)
                        End If

                        ' Orbital position and satellite name are not stored per row; every item
                        ' takes them from SD.PROFILE at load time.
                        tp(result).OrbPos = SD.PROFILE.SATORB
                        tp(result).SatName = SD.PROFILE.SATNAME

                        result += 1
                    End While
                End Using
                TPCount = result
                Data = tp
                D("End", DebugType.ShowElapsedTime, 0)
                If result > 0 Then
                    Return True
                Else
                    Return False
                End If
            End SyncLock
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
            Return False
        End Try
    End Function

#End Region

End Module
