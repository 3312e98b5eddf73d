Imports Bricscad.ApplicationServices
Imports Teigha.DatabaseServices
Imports APIAlignmentSample

''' <summary>Project data packed into the drawing: pack, unpack, clear, settings, save/close/open.</summary>
<Collection("Screens")>
Public Class DataStorageTests
    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test gets its own Host and with it a new
    ''' temporary folder. The plug-in that Behind loads is kept in a module field and is initialised
    ''' only once per run, so its state can carry over between tests.
    ''' </summary>
    Private ReadOnly host As New Host

    <Fact>
    Public Sub PackStoresTheDataFolderInChunksAndUnpacksItBack()
        ' MakeProject runs a separate host process that saves, initialises the project and saves
        ' again, then adds the dtm/EXIST surface folder under the drawing's data folder.
        host.MakeProject("Road.dwg")
        ' 2000 GUID lines of 36 characters plus a line feed come to about 74,000 characters, large
        ' enough that the packed zip is expected to span more than one value of the store record.
        Dim big = String.Join(vbLf, Enumerable.Range(1, 2000).Select(Function(i) Guid.NewGuid().ToString()))
        File.WriteAllText(Path.Combine(host.DataFolder("Road.dwg"), "notes.txt"), big)
        ' The empty script gives no dialog answers, so this pack must finish without asking
        ' anything.
        Dim output = Behind(host.PathOf("Road.dwg"), "", Sub() AJEBCSDDataStorage.arduv7BELVETECPackageCSDData())
        Assert.Contains("Civil Site Design data has been packaged into the DWG file.", output)
        ' Record returns Nothing for a missing record, so a missing store fails here with a null
        ' reference rather than an assertion message.
        Assert.True(Record("CSDDataStore").Length > 1)
        ' PackedFiles joins the binary values in record order and reads them as one zip, so this
        ' also proves the chunks were written in order.
        Assert.Contains("AdvRoads-10/notes.txt", PackedFiles())
        Assert.Contains("AdvRoads-10/CSAProject.txt", PackedFiles())
        Assert.Equal(True, Record("CSDDataTag")(0))
        Assert.Equal(True, Record("CSDDataExists")(0))
        Assert.NotEmpty(CStr(Record("CSDPackTimeStamp")(0)))
        ' A successful pack must not leave its temporary backup zip beside the drawing.
        Assert.False(File.Exists(host.PathOf("CSDDataPackBackup.zip")))
        ' Packing copies the data folder into the drawing and leaves the folder itself in place
        ' with identical contents.
        Assert.Equal(big, File.ReadAllText(Path.Combine(host.DataFolder("Road.dwg"), "notes.txt")))
    End Sub

    <Fact>
    Public Sub PackWarnsOfBackupUntilItsBoxIsTicked()
        host.MakeProject("Road.dwg")
        Dim drawing = host.PathOf("Road.dwg")
        ' Ticking the box before OK is what should stop the warning from showing on the next pack.
        Dim output = Behind(drawing, "@chkDontShowAgain" & vbLf & "@cmdOK", Sub() AJEBCSDDataStorage.arduv7BELVETECPackageCSDData())
        Assert.Contains("[dialog AJEBfrmDataStorageMsg: Civil Site Design Backup]", output)
        ' The second pack gets an empty script, so if the warning dialog came back, it would
        ' appear in the output and fail this check.
        Assert.DoesNotContain("AJEBfrmDataStorageMsg", Behind(drawing, "", Sub() AJEBCSDDataStorage.arduv7BELVETECPackageCSDData()))
    End Sub

    <Fact>
    Public Sub UnpackRestoresThePackedStateAndKeepsABackup()
        ' PackedProject writes notes.txt as "packed", packs it and saves the drawing.
        PackedProject(host, "Road.dwg")
        Dim notes = Path.Combine(host.DataFolder("Road.dwg"), "notes.txt")
        ' The file is changed after packing so that a restored file can be told apart from one
        ' left alone.
        File.WriteAllText(notes, "changed")
        ' This runs in a fresh host process, and the final @Yes confirms the unpack question
        ' asserted below.
        Dim output = host.Run("@No" & vbLf & "arduv7BELVETECUnPackCSDData" & vbLf & "@Yes", "Road.dwg")
        Assert.Contains("Are you sure you want to unpack CSD data", output)
        ' The unpack overwrote the changed file with the packed text.
        Assert.Equal("packed", File.ReadAllText(notes))
        ' The folder's previous contents are zipped beside the drawing as
        ' <name>_CSDDataBackup.zip, so the "changed" text is still recoverable there.
        Using zip = IO.Compression.ZipFile.OpenRead(host.PathOf("Road_CSDDataBackup.zip"))
            Using reader As New StreamReader(zip.Entries.First(Function(e) e.FullName.Replace("\", "/") = "AdvRoads-10/notes.txt").Open())
                Assert.Equal("changed", reader.ReadToEnd())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub UnpackOfADamagedPackReinstatesTheBackup()
        PackedProject(host, "Road.dwg")
        Dim notes = Path.Combine(host.DataFolder("Road.dwg"), "notes.txt")
        ' leaveOpen True keeps the MemoryStream usable after the archive is disposed, which writes
        ' the zip's central directory so that ToArray returns a complete zip.
        Dim twice As New MemoryStream
        Using zip As New IO.Compression.ZipArchive(twice, IO.Compression.ZipArchiveMode.Create, True)
            For Each content In {"first", "second"}
                Using writer As New StreamWriter(zip.CreateEntry("AdvRoads-10/notes.txt").Open())
                    writer.Write(content)
                End Using
            Next
        End Using
        ' A pack whose first value is not binary, and a zip that stops extracting at its second entry.
        For Each damaged In {New TypedValue(DxfCode.Text, "text"), New TypedValue(DxfCode.BinaryChunk, twice.ToArray())}
            ' notes.txt is reset on each round so that the final check tests this round's restore
            ' and not the previous one.
            File.WriteAllText(notes, "changed")
            Dim output = Behind(host.PathOf("Road.dwg"), "@Yes", Sub()
                                                                     ' The stored pack is replaced directly in the open
                                                                     ' drawing's named objects dictionary, with no save,
                                                                     ' so unpack reads the damaged value.
                                                                     Dim nod = CType(Application.DocumentManager.MdiActiveDocument.Database.NamedObjectsDictionaryId.GetObject(OpenMode.ForWrite), DBDictionary)
                                                                     CType(nod.GetAt("CSDDataStore").GetObject(OpenMode.ForWrite), Xrecord).Data = New ResultBuffer(damaged)
                                                                     AJEBCSDDataStorage.safeOpenMode = True
                                                                     AJEBCSDDataStorage.arduv7BELVETECUnPackCSDData()
                                                                 End Sub)
            ' Both kinds of damage must end with the backup put back over whatever the failed
            ' extract left.
            Assert.Contains("Backed up data has been reinstated.", output)
            Assert.Equal("changed", File.ReadAllText(notes))
        Next
    End Sub

    <Fact>
    Public Sub PackWhileTheModelViewerIsOpenKeepsTheDataFolder()
        PackedProject(host, "Road.dwg")
        Dim notes = Path.Combine(host.DataFolder("Road.dwg"), "notes.txt")
        File.WriteAllText(notes, "changed")
        Dim output = Behind(host.PathOf("Road.dwg"), "", Sub()
                                                             ' Any item in the global visualisation collection
                                                             ' counts here as an open viewer, so a bare Object is
                                                             ' enough.
                                                             VbMgdAcad2.Globals.clsVisualisationCollection.Add(New Object)
                                                             Try
                                                                 AJEBCSDDataStorage.arduv7BELVETECPackageCSDData()
                                                             Finally
                                                                 ' The collection is global, so clearing it in
                                                                 ' Finally stops later tests in this process from
                                                                 ' seeing a viewer left open.
                                                                 VbMgdAcad2.Globals.clsVisualisationCollection.Clear()
                                                             End Try
                                                         End Sub)
        Assert.Contains("Please close Model Viewer before saving file.", output)
        ' The refused pack left the data folder with its changed contents.
        Assert.Equal("changed", File.ReadAllText(notes))
    End Sub

    <Fact>
    Public Sub ClearRemovesTheStoredDataAndFlags()
        PackedProject(host, "Road.dwg")
        ' SAVE after the clear is what writes the new record state to disk, where the checks below
        ' read it.
        host.Run("@No" & vbLf & "arduv7BELVETECClearPackageCSDData" & vbLf & "SAVE", "Road.dwg")
        ' The saved drawing is text, in which an X line names a record and the V line below it
        ' holds group code, type letter and value. Code 290 is the DXF boolean, so B 0 means
        ' false.
        Dim dwg = File.ReadAllText(host.PathOf("Road.dwg"))
        ' The store record is removed entirely, while the two flags stay in the drawing but set to
        ' false.
        Assert.DoesNotContain("X" & vbTab & "CSDDataStore", dwg)
        Assert.Contains("X" & vbTab & "CSDDataTag" & vbLf & "V" & vbTab & "290" & vbTab & "B" & vbTab & "0", dwg)
        Assert.Contains("X" & vbTab & "CSDDataExists" & vbLf & "V" & vbTab & "290" & vbTab & "B" & vbTab & "0", dwg)
        ' Reopening the cleared drawing must raise no found-data message.
        Assert.DoesNotContain("has been found", host.Run("", "Road.dwg"))
    End Sub

    <Fact>
    Public Sub SaveAndCloseOfAPackedDrawingPackAndMarkTheSession()
        PackedProject(host, "Road.dwg")
        Dim before = File.ReadAllText(host.PathOf("Road.dwg"))
        ' The wait is over one second so that a re-pack's stamp can differ from the first even if
        ' the stamp only records whole seconds.
        Threading.Thread.Sleep(1100)
        ' @Yes answers the pack question raised on QSAVE, then the drawing is closed with one
        ' further @Yes answer.
        Dim output = host.Run("@Yes" & vbLf & "QSAVE" & vbLf & "CLOSE" & vbLf & "@Yes", "Road.dwg")
        Assert.Contains("Would you like to pack the Civil Site Design/Stringer data into this drawing file?", output)
        ' Stamp compares the value line below the pack time stamp header, so a change proves the
        ' save packed again.
        Assert.NotEqual(Stamp(before), Stamp(File.ReadAllText(host.PathOf("Road.dwg"))))
        ' A normal CLOSE removes the .$op marker beside the drawing.
        Assert.False(File.Exists(host.PathOf("Road.$op")))
        host.Run("@Yes" & vbLf & "QUIT" & vbLf & "@No" & vbLf & "@No", "Road.dwg")
        ' A leftover .$op file is read on opening as a session that did not close, so writing one
        ' by hand must bring up the warning, answered @No.
        File.WriteAllText(host.PathOf("Road.$op"), "left by a run that did not close")
        Assert.Contains("may not have closed correctly", host.Run("@No", "Road.dwg"))
    End Sub

    <Fact>
    Public Sub NewProjectInPackModeIsSetUpOnTheNextCommand()
        ' Starting from an unsaved drawing with no project, the licensed command brings up the
        ' new-project form, where pack mode is chosen. The next arduv7InitCSD then sets the
        ' project up and SAVE writes it.
        Dim output = host.Run("SAVE" & vbLf & "arduv7BELVETEC_Volumes" & vbLf & "@optPackMode" & vbLf & "@OK" & vbLf & "arduv7InitCSD" & vbLf & "SAVE", "Road.dwg")
        Dim dwg = File.ReadAllText(host.PathOf("Road.dwg"))
        ' The B 1 value means the drawing is tagged as packed.
        Assert.Contains("X" & vbTab & "CSDDataTag" & vbLf & "V" & vbTab & "290" & vbTab & "B" & vbTab & "1", dwg)
        Assert.Contains("X" & vbTab & "CSDDataSettingsTag", dwg)
        ' This takes the line after the location record header, splits it on tabs and takes the
        ' fourth field (after V, code and type), which holds Base64 of the UTF-8 path.
        Dim location = Text.Encoding.UTF8.GetString(Convert.FromBase64String(dwg.Split(vbLf).SkipWhile(Function(l) l <> "X" & vbTab & "ARD_DATA/CSDDataLocation").Skip(1).First().Split(vbTab)(3)))
        Assert.Contains("Road_", location)
        ' Backslashes are turned into slashes so the stored path resolves on the platform the
        ' tests run on.
        Assert.True(File.Exists(Path.Combine(location.Replace("\", "/"), "AdvRoads-10", "CSAProject.txt")))
    End Sub

    <Fact>
    Public Sub SettingsFormStoresSettingsAndTogglesPackMode()
        host.MakeProject("Road.dwg")
        Dim drawing = host.PathOf("Road.dwg")
        ' This types a project name into the form and clicks OK.
        Dim output = Behind(drawing, "@txtProjectName=Bypass" & vbLf & "@btnOK", Sub() AJEBCSDDataStorage.arduv7BELVETECPackageDataSettings())
        Assert.Contains("[dialog AJEBfrmDataStorageSettings", output)
        ' Saving the form writes a settings record of five values.
        Assert.Equal(5, Record("CSDDataSettingsTag").Length)
        ' The name reaches CSAProject.txt in whatever data folder the plug-in currently has in its
        ' shared paths.
        Assert.Contains("Bypass", File.ReadAllText(Path.Combine(zdatFolder(), "CSAProject.txt")))

        output = Behind(drawing, "@btnSetPackMode" & vbLf & "@OK" & vbLf & "@Yes" & vbLf & "@OK", Sub() AJEBCSDDataStorage.arduv7BELVETECPackageDataSettings())
        Assert.Contains("CSD Data has been successfully packed into the current drawing.", output)
        Assert.Equal(True, Record("CSDDataTag")(0))
        Assert.NotNull(Record("CSDDataStore"))
        ' The trailing space in the pending text shows that arduv7InitCSD was queued as a command
        ' for the document to run next.
        Assert.Contains("arduv7InitCSD ", Application.DocumentManager.MdiActiveDocument.Pending)

        ' Pack mode OFF, keeping the packed data: the drawing is no longer packed on save.
        Behind(drawing, "@btnSetDataFolderMode" & vbLf & "@No" & vbLf & "@OK" & vbLf & "@btnOK", Sub() AJEBCSDDataStorage.arduv7BELVETECPackageDataSettings())
        Assert.Equal(False, Record("CSDDataTag")(0))
        Assert.NotNull(Record("CSDDataStore"))
    End Sub

    <Fact>
    Public Sub SettingsFormRestoresDeletesAndDisconnectsVersions()
        host.MakeProject("Road.dwg")
        Dim drawing = host.PathOf("Road.dwg")
        ' One pass through the form with OK makes sure the project file, and so its GUID, exist.
        Behind(drawing, "@btnOK", Sub() AJEBCSDDataStorage.arduv7BELVETECPackageDataSettings())
        ' The GUID is the line straight after the "Project GUID:" line.
        Dim guid = File.ReadAllLines(Path.Combine(zdatFolder(), "CSAProject.txt")).SkipWhile(Function(l) l <> "Project GUID:").ElementAt(1)
        ' Saved versions are looked for under a folder in local application data. That folder is
        ' shared with other runs, so counts taken from it are relative.
        Dim storage = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "FennoVik")
        ' This creates two fake versions of the same project. Each sits in a folder named Road_
        ' plus the first four GUID characters plus its index, and carries its own session stamp
        ' and a version.txt that records the stamp. Each entry returns the parent folder of
        ' AdvRoads-10.
        Dim versions = {"2026-01-01 09:00 AM", "2026-02-01 10:00 AM"}.Select(Function(stamp, i)
                                                                                 Dim folder = Path.Combine(storage, "Road_" & guid.Substring(0, 4) & i, "AdvRoads-10")
                                                                                 Directory.CreateDirectory(folder)
                                                                                 File.WriteAllLines(Path.Combine(folder, "CSAProject.txt"), {"Project Name:", "", "Project Description:", "", "Session Description:", "session " & i, "Project GUID:", guid, "Session Timestamp:", stamp})
                                                                                 File.WriteAllText(Path.Combine(folder, "version.txt"), stamp)
                                                                                 Return Path.GetDirectoryName(folder)
                                                                             End Function).ToList()
        ' Existing backups are counted first because the folder may already hold zips from earlier
        ' runs.
        Dim backups = Directory.GetFiles(storage, "DataBackup_*.zip").Length
        ' The script selects the later version and deletes it with confirmation, then selects the
        ' earlier one and restores it.
        Behind(drawing, "@lstVersions=2026-02-01 10:00 AM" & vbLf & "@Delete" & vbLf & "@Yes" & vbLf & "@OK" & vbLf &
                        "@lstVersions=2026-01-01 09:00 AM" & vbLf & "@btnRestoreVersion" & vbLf & "@Yes" & vbLf & "@OK", Sub() AJEBCSDDataStorage.arduv7BELVETECPackageDataSettings())
        Assert.False(Directory.Exists(versions(1)))
        Assert.Equal("2026-01-01 09:00 AM", File.ReadAllText(Path.Combine(host.DataFolder("Road.dwg"), "version.txt")))
        ' Only the restore adds a backup, so exactly one new DataBackup_ zip is expected.
        Assert.Equal(backups + 1, Directory.GetFiles(storage, "DataBackup_*.zip").Length)
        Behind(drawing, "@Reset Project GUID" & vbLf & "@Yes", Sub() AJEBCSDDataStorage.arduv7BELVETECPackageDataSettings())
        ' After resetting the project GUID, the old one must no longer appear in the project file.
        Assert.DoesNotContain(guid, File.ReadAllText(Path.Combine(host.DataFolder("Road.dwg"), "CSAProject.txt")))
    End Sub

    <Fact>
    Public Sub SaveAsOfAPackedDrawingPacksReadsBackAndMarksTheNewName()
        PackedProject(host, "Road.dwg")
        Threading.Thread.Sleep(1100)
        ' After SAVEAS, the active drawing is Road2, so the polyline and the QSAVE both land in
        ' Road2 only.
        host.Run("@Yes" & vbLf & "SAVEAS " & host.PathOf("Road2.dwg") & vbLf & "PLINE 0,0 1,1" & vbLf & "QSAVE", "Road.dwg")
        Dim before = File.ReadAllText(host.PathOf("Road.dwg")), after = File.ReadAllText(host.PathOf("Road2.dwg"))
        Assert.Contains("X" & vbTab & "CSDDataStore", after)
        Assert.NotEqual(Stamp(before), Stamp(after))
        ' The new name gets its own data folder, filled from the pack.
        Assert.Equal("packed", File.ReadAllText(Path.Combine(host.Folder, "Road2-Data", "AdvRoads-10", "notes.txt")))
        ' Road2's session was never closed, so its .$op marker remains after the process ends.
        Assert.True(File.Exists(host.PathOf("Road2.$op")))
        Assert.Contains("Teigha.DatabaseServices.Polyline", after)
        Assert.DoesNotContain("Teigha.DatabaseServices.Polyline", before)
    End Sub

    <Fact>
    Public Sub SessionsSavedUnderAnotherCultureAreListedInOrder()
        host.MakeProject("Road.dwg")
        Dim versions As List(Of Tuple(Of String, String, String)) = Nothing
        Behind(host.PathOf("Road.dwg"), "", Sub()
                                                Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                                                ' A culture whose date and time text differs from
                                                ' the fixed English form written below tests that
                                                ' stamps are compared as dates and not as local
                                                ' text.
                                                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
                                                Try
                                                    AJEBCSDDataStorage.LoadSession()
                                                    ' Loading and saving the session stamps Road-Data
                                                    ' under the Korean culture.
                                                    AJEBCSDDataStorage.SaveSession()
                                                    Directory.CreateDirectory(host.PathOf("Old/AdvRoads-10"))
                                                    ' A second project folder with the same GUID and an
                                                    ' earlier stamp, written in English AM/PM form, sits
                                                    ' beside it.
                                                    File.WriteAllLines(host.PathOf("Old/AdvRoads-10/CSAProject.txt"), {"Project GUID:", AJEBCSDDataStorage.projectGUID, "Session Timestamp:", "2026-01-01 09:00 PM"})
                                                    versions = AJEBCSDDataStorage.FindProjectsWithNotes(host.Folder, AJEBCSDDataStorage.projectGUID)
                                                Finally
                                                    Threading.Thread.CurrentThread.CurrentCulture = culture
                                                End Try
                                            End Sub)
        ' The older session must come first, which holds only if both stamp formats are parsed to
        ' comparable times.
        Assert.Equal({host.PathOf("Old"), host.PathOf("Road-Data")}, versions.Select(Function(v) v.Item1))
    End Sub

    Private Shared Function zdatFolder() As String
        ' This is the data folder the plug-in currently uses, read from its shared paths rather
        ' than derived from the drawing name.
        Return ardLibraries.modPublics.zdat.filePaths.datafolder
    End Function

    Private Shared Function Stamp(dwg As String) As String
        ' This returns the whole value line after the record header, so two stamps are compared as
        ' full lines.
        Return dwg.Split(vbLf).SkipWhile(Function(l) l <> "X" & vbTab & "CSDPackTimeStamp").Skip(1).First()
    End Function
End Class
