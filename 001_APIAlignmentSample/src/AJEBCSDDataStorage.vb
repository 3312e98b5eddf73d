' Keeps a project data folder and the open drawing in step. write zips the folder and stores the
' archive in the drawing's named objects dictionary as binary chunks of at most 255 bytes. read
' rebuilds the zip from those chunks and extracts it into an emptied folder, keeping a safety zip
' to fall back on. Flags, a pack timestamp and the storage settings sit beside the archive as
' Xrecords under fixed keys. Shared fields carry those settings and the session text file's values
' between calls. Option Compare Text makes every string = and <> here ignore case.
Option Compare Text

Imports Bricscad.ApplicationServices
Imports Bricscad.Windows
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports System.IO
Imports System.IO.Compression
Imports ardLibraries
Imports VbMgdAcad2


Public Class AJEBCSDDataStorage

    ''' <summary>
    ''' SaveSession writes this as yyyy-MM-dd hh:mm tt in the invariant culture, so a save at five
    ''' past two in the afternoon ends in 02:05 PM. FindProjectsWithNotes parses that same pattern.
    ''' </summary>
    Public Shared sessionTimeStamp As String

    ''' <summary>
    ''' Mirrors the CSDDataTag flag. getTagDrawing and setTagDrawing set it together with
    ''' PackModeSetting.PackModeOn. deleteCurrentData removes the original data folder only while
    ''' this and storeDataInAppTemp are both True.
    ''' </summary>
    Public Shared packedMode As Boolean = False
    Public Shared newCSAProjectCreatedSetPackMode As Boolean = False

    ''' <summary>
    ''' These texts and sessionTimeStamp are the contents of the session file. LoadSession fills
    ''' them, SaveSession writes them back, and ResetSessionData empties them when no file exists.
    ''' </summary>
    Public Shared projectName As String = ""
    Public Shared projectDescription As String = ""
    Public Shared sessionDescription As String = ""
    Public Shared projectGUID As String = ""

    ''' <summary>
    ''' This flag and the four settings fields below it are stored by saveSettings as one Xrecord,
    ''' in a fixed order that loadSettings reads by position. When True, the working folder is
    ''' placed by returnTempAppFolder instead of beside the drawing.
    ''' </summary>
    Public Shared storeDataInAppTemp As Boolean = False
    ''' <summary>
    ''' An empty value means the fixed folder under local application data. returnTempAppFolder
    ''' clears this when the named folder no longer exists, so later calls stop trying it.
    ''' </summary>
    Public Shared tempFolderLocation As String = ""
    Public Shared deleteDataOnDocClose As Boolean = False

    ''' <summary>
    ''' When True, pack and unpack run without asking and the success messages are skipped.
    ''' </summary>
    Public Shared suppressNotifications As Boolean = True

    ''' <summary>
    ''' read sets this to True whenever it runs, whatever the outcome.
    ''' </summary>
    Public Shared hasBeenSaved As Boolean = False
    ''' <summary>
    ''' When True, read zips the existing data folder before deleting it, so a failed unpack can be
    ''' rolled back to that copy.
    ''' </summary>
    Public Shared safeOpenMode As Boolean = True

    ''' <summary>
    ''' Holds the drawing's own folder plus &lt;name&gt;-Data, even when the working copy lives
    ''' elsewhere. It is empty after setCurrentOriginalFile fails. deleteCurrentData deletes the
    ''' folder this names.
    ''' </summary>
    Public Shared origDataFolderLocation As String = ""

    ''' <summary>
    ''' Clears the session texts only; the pack and storage flags keep their values. LoadSession
    ''' calls this when the session file is missing.
    ''' </summary>
    Public Shared Sub ResetSessionData()
        projectName = ""
        projectDescription = ""
        sessionDescription = ""
        projectGUID = ""
        sessionTimeStamp = ""
    End Sub

    ''' <summary>
    ''' Rewrites CSAProject.txt in the data folder from the shared fields. The layout is header and
    ''' value pairs in a fixed order, which LoadSession reads back by position, so the two methods
    ''' must change together. With resetGUID False, an empty GUID stays empty and is written as a
    ''' blank line.
    ''' </summary>
    Public Shared Sub SaveSession(Optional resetGUID As Boolean = True)

        'sessionTimeStamp = Date and time. For working, do all the data work in one session and reset the sessiontime at beginning of work
        'GUID = project wide information
        'Project Name = project wide information
        'Project Description = project wide description
        'Session Description = session only

        Dim textFilePath As String = zdat.filePaths.datafolder & "CSAProject.txt"

        ' An existing GUID is kept, so every session saved for one project carries the same value,
        ' which is what FindProjectsWithNotes matches on.
        If projectGUID = "" And resetGUID Then
            projectGUID = BELVETECUtilities.GenerateGUID()
        End If

        ' The timestamp uses a 12-hour clock with an AM/PM marker. FindProjectsWithNotes parses it
        ' with this same pattern and culture.
        sessionTimeStamp = DateTime.Now.ToString("yyyy-MM-dd hh:mm tt", System.Globalization.CultureInfo.InvariantCulture)

        ' StreamWriter replaces any earlier file, and Using closes and flushes it even if a write
        ' throws.
        Using writer As New StreamWriter(textFilePath)

            writer.WriteLine("Project Name:")
            writer.WriteLine(projectName)
            writer.WriteLine("Project Description:")
            writer.WriteLine(projectDescription)
            writer.WriteLine("Session Description:")
            ' Write followed by an explicit WriteLine lets a description that contains its own
            ' line breaks span several lines. LoadSession collects lines until the Project GUID:
            ' header, so a two-line description comes back as two lines.
            writer.Write(sessionDescription)
            writer.WriteLine()
            writer.WriteLine("Project GUID:")
            writer.WriteLine(projectGUID)
            writer.WriteLine("Session Timestamp:")
            writer.WriteLine(sessionTimeStamp)

        End Using

    End Sub

    ''' <summary>
    ''' Restores the shared session fields from CSAProject.txt, or clears them when the file is
    ''' absent. It skips each header line by position, so it depends on the exact order that
    ''' SaveSession writes.
    ''' </summary>
    Public Shared Sub LoadSession()

        Dim textfilepath As String = zdat.filePaths.datafolder & "CSAProject.txt"

        If File.Exists(textfilepath) Then

            Using reader As New StreamReader(textfilepath)
                Dim nextString As String

                nextString = reader.ReadLine() 'Project Name:
                projectName = reader.ReadLine()
                nextString = reader.ReadLine() 'Project Description:
                projectDescription = reader.ReadLine()
                nextString = reader.ReadLine() 'Session Description:

                'Set the reader to the end of the session description stream if description contains more then one line
                '---------------------------------------------
                Dim sb As New Text.StringBuilder()

                Do
                    nextString = reader.ReadLine()
                    If nextString.StartsWith("Project GUID:") Then
                        Exit Do
                    End If
                    sb.AppendLine(nextString)
                Loop

                sessionDescription = sb.ToString().Trim()
                '---------------------------------------------
                projectGUID = reader.ReadLine()
                nextString = reader.ReadLine() 'Session Timestamp:
                sessionTimeStamp = reader.ReadLine()

            End Using

        Else

            ResetSessionData()

        End If

    End Sub

    ''' <summary>
    ''' Scans each immediate subfolder of directoryPath for AdvRoads-10\CSAProject.txt. It returns
    ''' (folder, timestamp text, session notes) for each file whose GUID equals targetGUID, ignoring
    ''' case. Files without a GUID line never match. The list is sorted oldest first.
    ''' </summary>
    Public Shared Function FindProjectsWithNotes(directoryPath As String, targetGUID As String) As List(Of Tuple(Of String, String, String))

        Dim projectsWithMatchingGUID As New List(Of Tuple(Of String, String, String))()

        If Directory.Exists(directoryPath) Then

            Dim subDirectories As String() = Directory.GetDirectories(directoryPath)

            For Each subDir As String In subDirectories
                ' Each candidate keeps the session file inside an AdvRoads-10 subfolder, the same
                ' subfolder SetupDataFolder creates in a data folder.
                Dim csaProjectFilePath As String = Path.Combine(subDir, "AdvRoads-10\CSAProject.txt")

                If File.Exists(csaProjectFilePath) Then
                    Using reader As New StreamReader(csaProjectFilePath)
                        Dim line As String = ""
                        Dim projectGUID As String = ""
                        Dim sessionTimeStamp As String = ""
                        Dim sb As New Text.StringBuilder()

                        ' Headers may come in any order here. Each line is tested, and a matched
                        ' header consumes the next line as its value.
                        While Not reader.EndOfStream

                            line = reader.ReadLine()

                            If line.StartsWith("Session Description:") Then

                                line = reader.ReadLine()

                                ' After this loop, line holds the line that ended the description,
                                ' so the checks below still handle a GUID or timestamp header that
                                ' follows it. Blank lines between paragraphs stay in the notes.
                                Do Until line Is Nothing OrElse line.StartsWith("Project GUID:") OrElse line.StartsWith("Session Timestamp:")
                                    sb.AppendLine(line)
                                    line = reader.ReadLine()
                                Loop

                            End If

                            If line.StartsWith("Project GUID:") Then
                                projectGUID = reader.ReadLine()
                            ElseIf line.StartsWith("Session Timestamp:") Then

                                sessionTimeStamp = reader.ReadLine()

                            End If

                        End While

                        If projectGUID <> "" Then
                            If projectGUID = targetGUID Then
                                ' Duplicates are judged by timestamp text alone, so when two
                                ' folders hold sessions saved in the same minute, only the first
                                ' folder found is kept.
                                If Not projectsWithMatchingGUID.Any(Function(project) project.Item2 = sessionTimeStamp) Then
                                    projectsWithMatchingGUID.Add(New Tuple(Of String, String, String)(subDir, sessionTimeStamp, sb.ToString().Trim()))
                                End If
                            End If
                        End If

                    End Using
                End If
            Next
        End If

        ' The sort parses the text instead of comparing it, because hh:mm tt does not order as
        ' text: on one day, 02:15 PM sorts before 11:30 AM as a string although it is later.
        ' ParseExact throws for any kept entry whose timestamp line was missing or in another
        ' format.
        projectsWithMatchingGUID.Sort(Function(x, y) DateTime.ParseExact(x.Item2, "yyyy-MM-dd hh:mm tt", System.Globalization.CultureInfo.InvariantCulture).CompareTo(DateTime.ParseExact(y.Item2, "yyyy-MM-dd hh:mm tt", System.Globalization.CultureInfo.InvariantCulture)))

        Return projectsWithMatchingGUID
    End Function


    ''' <summary>
    ''' Reads CSAProject.txt straight from each subfolder, skips the notes, and turns the timestamp
    ''' into a DateTime with DateTime.Parse, which follows the current culture. There is no
    ''' empty-GUID check, so an empty targetGUID matches files that lack a GUID line. A file with no
    ''' timestamp keeps DateTime.MinValue and sorts first. Entries with duplicate timestamps are all
    ''' kept.
    ''' </summary>
    Public Shared Function FindProjectsWithTimestamps(directoryPath As String, targetGUID As String) As List(Of Tuple(Of String, DateTime))
        Dim projectsWithMatchingGUID As New List(Of Tuple(Of String, DateTime))()

        If Directory.Exists(directoryPath) Then
            Dim subDirectories As String() = Directory.GetDirectories(directoryPath)

            For Each subDir As String In subDirectories
                Dim csaProjectFilePath As String = Path.Combine(subDir, "CSAProject.txt")

                If File.Exists(csaProjectFilePath) Then

                    Using reader As New StreamReader(csaProjectFilePath)
                        Dim line As String = ""
                        Dim projectGUID As String = ""
                        Dim sessionTimeStamp As DateTime = DateTime.MinValue

                        While Not reader.EndOfStream

                            line = reader.ReadLine()

                            If line.StartsWith("Project GUID:") Then
                                projectGUID = reader.ReadLine()
                            ElseIf line.StartsWith("Session Timestamp:") Then
                                sessionTimeStamp = DateTime.Parse(reader.ReadLine())
                            End If

                        End While

                        If projectGUID = targetGUID Then
                            projectsWithMatchingGUID.Add(New Tuple(Of String, DateTime)(subDir, sessionTimeStamp))
                        End If

                    End Using


                End If
            Next
        End If

        ' DateTime values compare chronologically, so this sort needs no parsing.
        projectsWithMatchingGUID.Sort(Function(x, y) x.Item2.CompareTo(y.Item2))

        Return projectsWithMatchingGUID
    End Function


    ''' <summary>
    ''' Shows a fixed notice that the packed data is too large. The wording adds a hint about
    ''' resetting the data path only when the working copy is stored away from the drawing.
    ''' </summary>
    Public Shared Sub showFileSizeLimit()

        If storeDataInAppTemp Then
            Dim mycsafileSizeLimitMsg As New AJEBfrmDataStorageMsg("Package File Size Limit", "Your Civil Site Design data file (in a compressed state) exceeds the 60mb limit. Your CSD data will not be packed into the DWG file because save and open times will become too slow. Run the 'Reset Data Path' command to reset the location of the -Data folder to reside in the same directory as the DWG.")
            ' The don't-show-again box is hidden, so this notice cannot be silenced, and no flag
            ' is read or written here.
            mycsafileSizeLimitMsg.chkDontShowAgain.Visible = False
            Bricscad.ApplicationServices.Application.ShowModalDialog(mycsafileSizeLimitMsg)
        Else
            Dim mycsafileSizeLimitMsg As New AJEBfrmDataStorageMsg("Package File Size Limit", "Your Civil Site Design data file (in a compressed state) exceeds the 60mb limit. Your CSD data will not be packed into the DWG file because save and open times will become too slow.")
            mycsafileSizeLimitMsg.chkDontShowAgain.Visible = False
            Bricscad.ApplicationServices.Application.ShowModalDialog(mycsafileSizeLimitMsg)
        End If

    End Sub

    ''' <summary>
    ''' Shows a warning when the copy method is anything but None and the CSDShowBackupMSG flag,
    ''' True by default, still allows it. Ticking the dialog's don't-show-again box stores False in
    ''' that flag, so the drawing remembers the choice.
    ''' </summary>
    Public Shared Sub checkBackupOn()

        Dim msgDontShowVal As Boolean = getBackupTag()

        ' Under Option Compare Text, none or NONE also count as None.
        If zdat.myDefaults.FileCopyTimesSettings.cboCopyMethod <> "None" Then
            If msgDontShowVal = True Then

                Dim mycsamsg As New AJEBfrmDataStorageMsg("Civil Site Design Backup", "Backup is currently turned 'ON' for this project. This backup data can considerably increase the file size of the DWG file. It is recommended that you set 'Copy Method' to 'None' via the 'Miscellaneous' tab of the 'Active Drawing Settings'. Also, delete the 'Backup' folder from the -Data folder to avoid packing this data into the DWG file.")
                Bricscad.ApplicationServices.Application.ShowModalDialog(mycsamsg)

                'Check to see if user wishes to no longer see this msg
                If mycsamsg.dontShowAgain = True Then

                    setBackupTag(False)

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads the CSDShowBackupMSG Xrecord and returns its first value as a Boolean. A missing
    ''' record, an Xrecord with no data, or one with no values all give True, so the warning shows
    ''' until setBackupTag stores False.
    ''' </summary>
    Private Shared Function getBackupTag() As Boolean

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database
        ' Every Xrecord accessor in this class takes the document lock first and opens the named
        ' objects dictionary inside its own transaction.
        Using acDoc.LockDocument()
            Using memStream As New MemoryStream()

                Using binaryWriter As New BinaryWriter(memStream)

                    Using trans As Transaction = acDoc.TransactionManager.StartTransaction()
                        Try

                            Using acLypr As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForRead, False)
                                ' Returning from inside the Using blocks skips Commit. Disposing
                                ' an uncommitted transaction ends it, and nothing on this path is
                                ' opened for write.
                                If acLypr.Contains("CSDShowBackupMSG") = False Then
                                    Return True
                                Else
                                    Using xRec As Xrecord = trans.GetObject(acLypr.GetAt("CSDShowBackupMSG"), OpenMode.ForRead)
                                        Using resBuf As ResultBuffer = xRec.Data
                                            If resBuf Is Nothing Then
                                                Return True
                                            Else
                                                ' Read data ...
                                                Dim arrResbuf() As TypedValue = resBuf.AsArray()
                                                If arrResbuf.Length = 0 Then
                                                    Return True
                                                Else
                                                    Return CBool(arrResbuf(0).Value)
                                                End If
                                            End If

                                        End Using
                                    End Using
                                End If
                            End Using

                        Catch ex As System.Exception
                            trans.Abort()
                            Throw ex
                        End Try
                    End Using
                End Using
            End Using
        End Using


    End Function

    ''' <summary>
    ''' Returns the first value of the named Xrecord as text. It returns an empty string when the
    ''' record is missing or holds no values. It pairs with setStringTag and serves
    ''' CSDPackTimeStamp, so an empty result there means no pack timestamp has been stored.
    ''' </summary>
    Public Shared Function getStringTag(ByVal tagName As String) As String

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database
        Using acDoc.LockDocument()
            Using memStream As New MemoryStream()

                Using binaryWriter As New BinaryWriter(memStream)

                    Using trans As Transaction = acDoc.TransactionManager.StartTransaction()
                        Try

                            Using acLypr As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForRead, False)
                                If acLypr.Contains(tagName) = False Then
                                    Return ""
                                Else
                                    Using xRec As Xrecord = trans.GetObject(acLypr.GetAt(tagName), OpenMode.ForRead)
                                        Using resBuf As ResultBuffer = xRec.Data
                                            If resBuf Is Nothing Then
                                                Return ""
                                            Else
                                                ' Read data ...
                                                Dim arrResbuf() As TypedValue = resBuf.AsArray()
                                                If arrResbuf.Length = 0 Then
                                                    Return ""
                                                Else
                                                    ' CStr converts whatever type the first value holds.
                                                    ' setStringTag stores it with the comment group
                                                    ' code.
                                                    Return CStr(arrResbuf(0).Value)
                                                End If
                                            End If

                                        End Using
                                    End Using
                                End If
                            End Using

                        Catch ex As System.Exception
                            trans.Abort()
                            Throw ex
                        End Try
                    End Using
                End Using
            End Using
        End Using


    End Function

    ''' <summary>
    ''' Two answers come back. The return value is the stored flag, or True when there is nothing to
    ''' read. result becomes True only when a value was actually read. On the missing or empty paths
    ''' result is left as the caller passed it, so callers start it at False to tell the default
    ''' True from a stored True.
    ''' </summary>
    Public Shared Function getBoolTag(ByVal tagName As String, ByRef result As Boolean) As Boolean

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database
        Using acDoc.LockDocument()
            Using memStream As New MemoryStream()

                Using binaryWriter As New BinaryWriter(memStream)

                    Using trans As Transaction = acDoc.TransactionManager.StartTransaction()
                        Try

                            Using acLypr As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForRead, False)
                                If acLypr.Contains(tagName) = False Then
                                    Return True
                                Else
                                    Using xRec As Xrecord = trans.GetObject(acLypr.GetAt(tagName), OpenMode.ForRead)
                                        Using resBuf As ResultBuffer = xRec.Data
                                            If resBuf Is Nothing Then
                                                Return True
                                            Else
                                                ' Read data ...
                                                Dim arrResbuf() As TypedValue = resBuf.AsArray()
                                                If arrResbuf.Length = 0 Then
                                                    Return True
                                                Else
                                                    result = True
                                                    Return CBool(arrResbuf(0).Value)
                                                End If
                                            End If

                                        End Using
                                    End Using
                                End If
                            End Using

                        Catch ex As System.Exception
                            ' On error, result is set to False before the exception goes back to
                            ' the caller.
                            result = False
                            trans.Abort()
                            Throw ex
                        End Try
                    End Using
                End Using
            End Using
        End Using


    End Function

    ''' <summary>
    ''' Stores tagStatus as a single Boolean value under tagName. It replaces the data of an
    ''' existing Xrecord or adds a new one; getBoolTag reads it back.
    ''' </summary>
    Public Shared Sub setBoolTag(ByVal tagName As String, ByVal tagStatus As Boolean)

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database
        Using acDoc.LockDocument()
            ' The buffer is filled before the transaction starts, and the same buffer is given to
            ' whichever Xrecord is used.
            Using resBuf As New ResultBuffer()
                resBuf.Add(New TypedValue(DxfCode.Bool, tagStatus))
                Using trans As Transaction = acDoc.TransactionManager.StartTransaction()

                    Try
                        Using acLypr As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForWrite, False)
                            ' Replacing Data on an existing record keeps its object and dictionary
                            ' entry. Only a new key needs SetAt plus AddNewlyCreatedDBObject,
                            ' which hands the new object to the transaction.
                            If acLypr.Contains(tagName) Then
                                Using xRec As Xrecord = trans.GetObject(acLypr.GetAt(tagName), OpenMode.ForWrite)
                                    xRec.Data = resBuf
                                End Using
                            Else
                                Using xRec As New Xrecord()
                                    xRec.Data = resBuf
                                    acLypr.SetAt(tagName, xRec)
                                    trans.AddNewlyCreatedDBObject(xRec, True)
                                End Using
                            End If
                        End Using
                        ' The change is kept only through this Commit; a failure aborts it and
                        ' passes the exception on.
                        trans.Commit()

                    Catch ex As System.Exception
                        trans.Abort()
                        Throw ex
                    End Try
                End Using
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Follows the same pattern as setBoolTag but stores a single text value with the comment group
    ''' code, which getStringTag reads back. write uses it for CSDPackTimeStamp.
    ''' </summary>
    Public Shared Sub setStringTag(ByVal tagName As String, ByVal tagValue As String)

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database
        Using acDoc.LockDocument()
            Using resBuf As New ResultBuffer()
                resBuf.Add(New TypedValue(DxfCode.Comment, tagValue))
                Using trans As Transaction = acDoc.TransactionManager.StartTransaction()

                    Try
                        Using acLypr As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForWrite, False)
                            If acLypr.Contains(tagName) Then
                                Using xRec As Xrecord = trans.GetObject(acLypr.GetAt(tagName), OpenMode.ForWrite)
                                    xRec.Data = resBuf
                                End Using
                            Else
                                Using xRec As New Xrecord()
                                    xRec.Data = resBuf
                                    acLypr.SetAt(tagName, xRec)
                                    trans.AddNewlyCreatedDBObject(xRec, True)
                                End Using
                            End If
                        End Using
                        trans.Commit()

                    Catch ex As System.Exception
                        trans.Abort()
                        Throw ex
                    End Try
                End Using
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' setBoolTag fixed to the CSDShowBackupMSG key. checkBackupOn calls it with False once the
    ''' warning is dismissed for good.
    ''' </summary>
    Private Shared Sub setBackupTag(ByVal backupTag As Boolean)

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database
        Using acDoc.LockDocument()
            Using resBuf As New ResultBuffer()
                resBuf.Add(New TypedValue(DxfCode.Bool, backupTag))
                Using trans As Transaction = acDoc.TransactionManager.StartTransaction()

                    Try
                        Using acLypr As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForWrite, False)
                            If acLypr.Contains("CSDShowBackupMSG") Then
                                Using xRec As Xrecord = trans.GetObject(acLypr.GetAt("CSDShowBackupMSG"), OpenMode.ForWrite)
                                    xRec.Data = resBuf
                                End Using
                            Else
                                Using xRec As New Xrecord()
                                    xRec.Data = resBuf
                                    acLypr.SetAt("CSDShowBackupMSG", xRec)
                                    trans.AddNewlyCreatedDBObject(xRec, True)
                                End Using
                            End If
                        End Using
                        trans.Commit()

                    Catch ex As System.Exception
                        trans.Abort()
                        Throw ex
                    End Try
                End Using
            End Using
        End Using

    End Sub


    ''' <summary>
    ''' setBoolTag fixed to the CSDShowFileSizeMSG key, the flag that getFileSizeTag reads.
    ''' </summary>
    Private Shared Sub setFileSizeTag(ByVal showFileSize As Boolean)

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database
        Using acDoc.LockDocument()
            Using resBuf As New ResultBuffer()
                resBuf.Add(New TypedValue(DxfCode.Bool, showFileSize))
                Using trans As Transaction = acDoc.TransactionManager.StartTransaction()

                    Try
                        Using acLypr As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForWrite, False)
                            If acLypr.Contains("CSDShowFileSizeMSG") Then
                                Using xRec As Xrecord = trans.GetObject(acLypr.GetAt("CSDShowFileSizeMSG"), OpenMode.ForWrite)
                                    xRec.Data = resBuf
                                End Using
                            Else
                                Using xRec As New Xrecord()
                                    xRec.Data = resBuf
                                    acLypr.SetAt("CSDShowFileSizeMSG", xRec)
                                    trans.AddNewlyCreatedDBObject(xRec, True)
                                End Using
                            End If
                        End Using
                        trans.Commit()

                    Catch ex As System.Exception
                        trans.Abort()
                        Throw ex
                    End Try
                End Using
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Reads CSDShowFileSizeMSG the same way getBackupTag reads its key, returning True when
    ''' nothing is stored.
    ''' </summary>
    Private Shared Function getFileSizeTag() As Boolean

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database
        Using acDoc.LockDocument()
            Using memStream As New MemoryStream()

                Using binaryWriter As New BinaryWriter(memStream)

                    Using trans As Transaction = acDoc.TransactionManager.StartTransaction()
                        Try

                            Using acLypr As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForRead, False)
                                If acLypr.Contains("CSDShowFileSizeMSG") = False Then
                                    Return True
                                Else
                                    Using xRec As Xrecord = trans.GetObject(acLypr.GetAt("CSDShowFileSizeMSG"), OpenMode.ForRead)
                                        Using resBuf As ResultBuffer = xRec.Data
                                            If resBuf Is Nothing Then
                                                Return True
                                            Else
                                                ' Read data ...
                                                Dim arrResbuf() As TypedValue = resBuf.AsArray()
                                                If arrResbuf.Length = 0 Then
                                                    Return True
                                                Else
                                                    Return CBool(arrResbuf(0).Value)
                                                End If
                                            End If

                                        End Using
                                    End Using
                                End If
                            End Using

                        Catch ex As System.Exception
                            trans.Abort()
                            Throw ex
                        End Try
                    End Using
                End Using
            End Using
        End Using

    End Function

    ''' <summary>
    ''' Stores the five storage settings as one Xrecord under CSDDataSettingsTag. loadSettings reads
    ''' them by index, so the order added here is the record's format: storage flag, folder text,
    ''' delete flag, notification flag, safe open flag. A new value must go at the end to keep older
    ''' records readable.
    ''' </summary>
    Public Shared Sub saveSettings()

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database
        Using acDoc.LockDocument()

            Using resBuf As New ResultBuffer

                resBuf.Add(New TypedValue(DxfCode.Bool, storeDataInAppTemp))
                ' An empty tempFolderLocation is stored as an empty text value and reads back as
                ' empty.
                resBuf.Add(New TypedValue(DxfCode.Text, tempFolderLocation))
                resBuf.Add(New TypedValue(DxfCode.Bool, deleteDataOnDocClose))
                resBuf.Add(New TypedValue(DxfCode.Bool, suppressNotifications))
                resBuf.Add(New TypedValue(DxfCode.Bool, safeOpenMode))

                Using trans As Transaction = acDoc.TransactionManager.StartTransaction()
                    Try
                        Using acLypr As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForWrite, False)
                            If acLypr.Contains("CSDDataSettingsTag") Then
                                Using xRec As Xrecord = trans.GetObject(acLypr.GetAt("CSDDataSettingsTag"), OpenMode.ForWrite)
                                    xRec.Data = resBuf
                                End Using
                            Else
                                Using xRec As New Xrecord()
                                    xRec.Data = resBuf
                                    acLypr.SetAt("CSDDataSettingsTag", xRec)
                                    trans.AddNewlyCreatedDBObject(xRec, True)
                                End Using
                            End If
                        End Using
                        trans.Commit()

                    Catch ex As System.Exception
                        trans.Abort()
                        Throw ex
                    End Try
                End Using
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Resets the settings to defaults and records the drawing's original data folder. Then, when
    ''' the CSDDataSettingsTag record exists, it overwrites the defaults with the stored values. A
    ''' missing or empty record leaves the defaults in place.
    ''' </summary>
    Public Shared Sub loadSettings()

        'Defaults
        storeDataInAppTemp = False
        tempFolderLocation = ""
        deleteDataOnDocClose = False
        ' suppressNotifications defaults to False here, unlike its initial True, so a drawing
        ' without stored settings shows the pack and unpack prompts. safeOpenMode gets no default
        ' here and keeps whatever it held.
        suppressNotifications = False

        'Store settings
        setCurrentOriginalFile()

        ' setCurrentOriginalFile has already run at this point, so origDataFolderLocation is
        ' refreshed even when the method leaves early below.
        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database
        Using acDoc.LockDocument()
            Using memStream As New MemoryStream()

                Using binaryWriter As New BinaryWriter(memStream)
                    Using trans As Transaction = acDoc.TransactionManager.StartTransaction()
                        Try
                            Using acLypr As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForRead, False)
                                If acLypr.Contains("CSDDataSettingsTag") = False Then
                                    ' Leaving here keeps the defaults set above.
                                    Exit Sub
                                Else
                                    Using xRec As Xrecord = trans.GetObject(acLypr.GetAt("CSDDataSettingsTag"), OpenMode.ForRead)
                                        Using resBuf As ResultBuffer = xRec.Data
                                            If resBuf Is Nothing Then
                                                Exit Sub
                                            Else
                                                ' Read data ...
                                                Dim arrResbuf() As TypedValue = resBuf.AsArray()
                                                If arrResbuf.Length = 0 Then
                                                    Exit Sub
                                                Else
                                                    ' Indexes 0 to 3 must exist. A record with fewer
                                                    ' values throws partway through, so the settings are
                                                    ' partly updated, and the outer Catch aborts and
                                                    ' passes the exception on.
                                                    storeDataInAppTemp = CBool(arrResbuf(0).Value)
                                                    tempFolderLocation = CStr(arrResbuf(1).Value)
                                                    deleteDataOnDocClose = CBool(arrResbuf(2).Value)
                                                    suppressNotifications = CBool(arrResbuf(3).Value)

                                                    Try
                                                        ' The fifth value is optional, so records saved with
                                                        ' four values still load, and safeOpenMode then
                                                        ' keeps its current value. A conversion error on the
                                                        ' fifth value is ignored.
                                                        If arrResbuf.Count > 4 Then
                                                            safeOpenMode = CBool(arrResbuf(4).Value)
                                                        End If
                                                    Catch ex As System.Exception

                                                    End Try

                                                End If
                                            End If
                                            binaryWriter.Flush()
                                        End Using
                                    End Using
                                End If
                            End Using
                            ' Committing this read-only pass changes nothing in the drawing.
                            trans.Commit()

                        Catch ex As System.Exception
                            trans.Abort()
                            Throw ex
                        End Try
                    End Using
                End Using
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Deletes the original &lt;name&gt;-Data folder beside the drawing, with all its contents, but
    ''' only when the working copy is kept elsewhere and the drawing is in pack mode. write calls it
    ''' after packing. Errors are ignored.
    ''' </summary>
    Public Shared Sub deleteCurrentData()
        Try
            If storeDataInAppTemp And packedMode Then
                If Directory.Exists(origDataFolderLocation) Then
                    Directory.Delete(origDataFolderLocation, True)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns a working-folder path of the form &lt;base&gt;\&lt;docName&gt;_&lt;suffix&gt;. The
    ''' base is tempFolderLocation when it names an existing folder; otherwise it is the fixed
    ''' folder under local application data, which is created if missing. The returned folder itself
    ''' is not created here. Each call asks GenerateGUID again for the suffix.
    ''' </summary>
    Public Shared Function returnTempAppFolder(ByVal docName As String) As String

        Dim appTempFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "FennoVik")

        If Directory.Exists(appTempFolder) = False Then
            Try
                Directory.CreateDirectory(appTempFolder)
            Catch ex As Exception

            End Try
        End If

        If tempFolderLocation = "" Then
            ' Substring(0, 4) keeps the first four characters of the generated value, so for
            ' docName Road1 the folder name is Road1_ followed by those four characters.
            Return appTempFolder & "\" & docName & "_" & BELVETECUtilities.GenerateGUID().Substring(0, 4)
        Else
            Try
                ' An existing folder falls through to the final Return. An error while checking is
                ' swallowed and also falls through.
                If Directory.Exists(tempFolderLocation) Then

                Else
                    'Temp location does not exist
                    If Directory.Exists(appTempFolder) = False Then
                        'Create the application folder if it doesn't exist
                        Try
                            Directory.CreateDirectory(appTempFolder)
                        Catch ex As Exception

                        End Try
                    End If
                    ' Clearing the setting makes later calls, and the next saveSettings, use the
                    ' application folder directly.
                    tempFolderLocation = ""
                    Return appTempFolder & "\" & docName & "_" & BELVETECUtilities.GenerateGUID().Substring(0, 4)
                End If
            Catch ex As Exception

            End Try
        End If

        Return tempFolderLocation & "\" & docName & "_" & BELVETECUtilities.GenerateGUID().Substring(0, 4)

    End Function


    ''' <summary>
    ''' Removes the packed archive from the drawing and tells the user. The data folder on disk is
    ''' left alone.
    ''' </summary>
    Public Shared Sub clearData()

        EraseBinaryData()
        Dim result As DialogResult = MessageBox.Show("Civil Site Design/Stringer data has been removed from the DWG file. Run the 'Reset Data Path' command if you would like the -Data folder to reside in the same directory as the DWG.", "Civil Site Design", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Offers to unpack when the drawing's CSDDataExists flag allows it. getBoolTag returns True
    ''' when that record is missing, so unpacking is also offered, or run, for drawings that never
    ''' stored the flag, and read then reports failure if no archive is found. success stays False
    ''' unless read runs and succeeds.
    ''' </summary>
    Public Shared Sub promptUserToUnpack(ByRef success As Boolean, Optional forceMSGDisplay As Boolean = False, Optional msg As String = "")

        success = False

        Dim dataEstExists As Boolean = False
        Dim result As Boolean = getBoolTag("CSDDataExists", dataEstExists)

        Try

            Dim dataTimeStamp As String = getStringTag("CSDPackTimeStamp")
            ' A caller-supplied msg is used unchanged. The default text gets a timestamp line only
            ' when one is stored.
            If msg = "" Then
                If dataTimeStamp <> "" Then
                    msg = "Civil Site Design/Stringer data has been found. Would you like to unpack this data?" & vbNewLine & vbNewLine & "Timestamp: " & dataTimeStamp
                Else
                    msg = "Civil Site Design/Stringer data has been found. Would you like to unpack this data?"
                End If
            End If

        Catch ex As Exception

        End Try

        ' forceMSGDisplay asks even when notifications are suppressed. Otherwise suppression means
        ' unpacking straight away without a question.
        Dim displayMsg As Boolean = Not suppressNotifications
        If forceMSGDisplay Then
            displayMsg = True
        End If

        If result Then
            If displayMsg Then

                ' MessageBox returns a DialogResult, and it is compared here with
                ' MsgBoxResult.Yes. Both enumerations give Yes the value 6, so the test holds.
                Dim boxresult As MsgBoxResult = MessageBox.Show(msg, "Load Civil Site Design/Stringer Data", MessageBoxButtons.YesNo)
                If boxresult = MsgBoxResult.Yes Then
                    read(success)
                End If
            Else
                read(success)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Packs the data folder into the drawing, asking first unless notifications are suppressed.
    ''' Answering No to the first question brings a second one whose Yes still packs, so packing is
    ''' skipped only after two No answers.
    ''' </summary>
    Public Shared Sub promptUserToPack()

        If suppressNotifications Then
            'No need to prompt to pack - as the user has set this data to not prompt

            write()
        Else
            ' The timestamp shown is the one already in the drawing from the last pack. It is
            ' empty when none has been stored.
            Dim dataTimeStamp As String = getStringTag("CSDPackTimeStamp")
            Dim boxresult As MsgBoxResult = MessageBox.Show("Would you like to pack the Civil Site Design/Stringer data into this drawing file?" & vbNewLine & vbNewLine & "Timestamp: " & dataTimeStamp, "Save Civil Site Design/Stringer Data", MessageBoxButtons.YesNo)
            If boxresult = MsgBoxResult.Yes Then

                write()
            Else
                'set the option to replace the old data
                boxresult = MessageBox.Show("You have chosen not to pack the drawing." & vbNewLine & vbNewLine &
                                            "When you save a packed drawing in Civil Site Design or Stringer, choosing 'Yes' packs all the current design info inside it." & vbNewLine & vbNewLine &
                                            "Choosing 'No' keeps the old data and replaces new changes." & vbNewLine & vbNewLine &
                                            "Continue packing the drawing?" & vbNewLine & vbNewLine &
                                            "Timestamp (data stored in DWG): " & dataTimeStamp,
                                            "Save Civil Site Design/Stringer Data", MessageBoxButtons.YesNo)
                If boxresult = MsgBoxResult.Yes Then
                    write()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Removes a leftover CSDDataPackBackup.zip from the folder above the base folder, the same
    ''' path write builds.
    ''' </summary>
    Public Shared Sub deletePackBackUpZip()
        Dim backupFileLoc As String = returnPackBackupZipLocation()
        If File.Exists(backupFileLoc) Then
            File.Delete(backupFileLoc)
        End If
    End Sub


    ''' <summary>
    ''' The archive sits in the parent of zdat.filePaths.baseFolder, not inside it, so zipping the
    ''' base folder never takes in the archive being written.
    ''' </summary>
    Public Shared Function returnPackBackupZipLocation() As String
        Dim basefolder As String = zdat.filePaths.baseFolder
        Dim di As IO.DirectoryInfo = Directory.GetParent(basefolder)
        Dim fileBackupPath As String = di.FullName & "\CSDDataPackBackup.zip"

        Return fileBackupPath

    End Function

    ''' <summary>
    ''' Reports whether any .jpg file exists anywhere under directory, searching all subfolders. A
    ''' missing directory makes GetFiles throw.
    ''' </summary>
    Public Shared Function directoryContainsForbiddenFile(ByVal directory As String) As Boolean

        Dim files As String() = System.IO.Directory.GetFiles(directory, "*.jpg", SearchOption.AllDirectories)

        If files.Length > 0 Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Packs the data folder into the drawing. It zips baseFolder, or tmpPath when given, to
    ''' CSDDataPackBackup.zip in the parent folder, stores the bytes through SaveBinaryData, marks
    ''' CSDDataExists True, stamps CSDPackTimeStamp and deletes the zip. Failures set CSDDataExists
    ''' False. tmpPath bypasses the saved-drawing and file-path checks. deleteCurrentData runs at
    ''' the end whenever packing was allowed, unless zipping failed.
    ''' </summary>
    Public Shared Sub write(Optional ByVal showMessage As Boolean = True, Optional ByVal tmpPath As String = "", Optional ByVal saveSessionToFile As Boolean = True)

        ' Count() is converted to Boolean, so any non-zero count in clsVisualisationCollection
        ' stops the pack before anything is written.
        If clsVisualisationCollection.Count() Then
            MessageBox.Show("Please close Model Viewer before saving file.", "Pack Mode Data Write", MessageBoxButtons.OK)
            Exit Sub
        End If

        Dim allowdWriteData As Boolean = True
        Dim baseFolder As String

        If zdat.filePaths Is Nothing Then
            allowdWriteData = False
        End If

        ' Packing is refused for a drawing not yet saved unless tmpPath is given, because a
        ' tmpPath sets allowdWriteData back to True below.
        If clsACW.drawingHasBeenSaved = False Then
            allowdWriteData = False
        End If

        'Handle backup from temp path (during open file) OR goto main routine
        If tmpPath <> "" Then
            allowdWriteData = True
            baseFolder = tmpPath
        ElseIf allowdWriteData Then
            baseFolder = zdat.filePaths.baseFolder
        End If

        If allowdWriteData Then

            'First save the session info
            If saveSessionToFile Then
                ' LoadSession runs first so the stored name, description and GUID are kept.
                ' SaveSession then rewrites the file with a new timestamp, and that refreshed file
                ' goes into the archive.
                LoadSession()
                SaveSession()
            End If

            Try

                Dim success As Boolean = False
                Dim di As IO.DirectoryInfo = Directory.GetParent(baseFolder)
                Dim fileWithBackupZip As String = di.FullName & "\CSDDataPackBackup.zip"

                ' FileClose with no arguments closes every file opened through the VB FileOpen
                ' function, so none of them is held open while the folder is zipped.
                Try
                    'Close all files in case copies are in use by Civil Site Design
                    FileClose()
                Catch ex As Exception

                End Try

                'Delete the fileWithBackupZip
                If File.Exists(fileWithBackupZip) Then
                    ' ZipFile.CreateFromDirectory fails if the target file exists, so an earlier
                    ' archive is removed first.
                    File.Delete(fileWithBackupZip)
                End If

                Try
                    ' includeBaseDirectory False puts the folder's contents at the archive root,
                    ' which lets read extract straight into the data folder. A locked file makes
                    ' this throw. CSDDataExists is then set False and the method leaves before
                    ' deleteCurrentData, so the original folder is kept.
                    ZipFile.CreateFromDirectory(baseFolder, fileWithBackupZip, CompressionLevel.Optimal, False)
                Catch ex As Exception
                    MessageBox.Show("Unable to Pack the project." &
                                vbNewLine & vbNewLine & "Project files stored in the project data folder are currently open and need to be closed:" & vbNewLine & vbNewLine & ex.Message & vbNewLine & vbNewLine &
                        "If you are closing the drawing, please cancel and try again.", "Error Packing Data")
                    setBoolTag("CSDDataExists", False)
                    Exit Sub
                End Try

                If File.Exists(fileWithBackupZip) Then
                    ' The whole archive is loaded into memory before SaveBinaryData splits it into
                    ' chunks.
                    Dim bytes As Byte() = My.Computer.FileSystem.ReadAllBytes(fileWithBackupZip)
                    ' Now store this in the DWG
                    SaveBinaryData(bytes)
                    success = True
                    setBoolTag("CSDDataExists", True)
                    ' This timestamp uses dd/MM/yyyy HH:mm:ss with the current culture, where /
                    ' becomes that culture's date separator. It is shown in dialogs and compared
                    ' as text by arduv7BELVETECPackageCSDData, never parsed.
                    setStringTag("CSDPackTimeStamp", Now.ToString("dd/MM/yyyy HH:mm:ss") & "")
                    ' The zip is deleted only after the bytes are stored. If SaveBinaryData
                    ' throws, the outer Catch runs and the zip stays.
                    File.Delete(fileWithBackupZip)
                End If


                If success And showMessage Then
                    If suppressNotifications Then
                    Else
                        Dim result As DialogResult = MessageBox.Show("Civil Site Design data has been packaged into the DWG file." & vbNewLine & vbNewLine &
                                        "Pack Mode Is also enabled." & vbNewLine & vbNewLine &
                                        "Saving the drawing (Save Or Save As) will automatically pack the current Civil Site Design data into the DWG file.", "Civil Site Design", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If

            Catch ex As Exception
                ' Any failure after zipping, including in SaveBinaryData or the tag writes, marks
                ' the drawing as holding no data.
                setBoolTag("CSDDataExists", False)
            End Try

            Try
                ' This also runs after a failed store, as long as zipping succeeded. It deletes
                ' nothing unless storeDataInAppTemp and packedMode are both True.
                deleteCurrentData()
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Deletes the &lt;name&gt;.$op marker beside the drawing, ignoring errors.
    ''' </summary>
    Public Shared Sub deleteTempDWGOpenFile()

        Try
            Dim opfilePath As String = returnTempDWGOpenFile()
            If File.Exists(opfilePath) Then
                File.Delete(opfilePath)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates the &lt;name&gt;.$op marker file beside the drawing, holding a fixed UTF-8 text. A
    ''' path that could not be worked out comes back as Nothing, which VB's &lt;&gt; treats as equal
    ''' to an empty string, so no file is attempted then. Errors are ignored.
    ''' </summary>
    Public Shared Function createTempDWGOpenFile() As String

        Try
            Dim opfilePath As String = returnTempDWGOpenFile()
            If opfilePath <> "" Then

                Dim fs As FileStream = File.Create(opfilePath)

                Dim title As Byte() = New Text.UTF8Encoding(True).GetBytes("CSD Tip #42318: In the Model Viewer 'Drive' command, Type 'wally' as the Road name and start the Drive to enter 'Where's Wally' mode. Find Wally!")
                fs.Write(title, 0, title.Length)
                fs.Close()

            End If

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds &lt;drawing folder&gt;\&lt;drawing name&gt;.$op from the path that FindFile resolves
    ''' for the active document. On any error the function ends without a Return and gives Nothing.
    ''' </summary>
    Public Shared Function returnTempDWGOpenFile() As String

        Try

            Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
            Dim docFile As String = Teigha.DatabaseServices.HostApplicationServices.Current.FindFile(acDoc.Name, acDoc.Database, FindFileHint.Default)
            Dim dwgNameWithNoExtension As String = Path.GetFileNameWithoutExtension(docFile)
            Dim di As IO.DirectoryInfo = Directory.GetParent(docFile)

            Return di.FullName & "\" & dwgNameWithNoExtension & ".$op"

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Points origDataFolderLocation at the &lt;name&gt;-Data folder beside the active drawing, or
    ''' empties it when the path cannot be resolved.
    ''' </summary>
    Public Shared Sub setCurrentOriginalFile()

        Try

            Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
            Dim docFile As String = Teigha.DatabaseServices.HostApplicationServices.Current.FindFile(acDoc.Name, acDoc.Database, FindFileHint.Default)
            Dim dwgNameWithNoExtension As String = Path.GetFileNameWithoutExtension(docFile)
            Dim di As IO.DirectoryInfo = Directory.GetParent(docFile)

            origDataFolderLocation = di.FullName & "\" & dwgNameWithNoExtension & "-Data"

        Catch ex As Exception
            origDataFolderLocation = ""
        End Try

    End Sub

    ''' <summary>
    ''' Resets the in-memory state through RestartCSDData, which also saves the drawing by default,
    ''' and records the original data folder. When storage is away from the drawing, it points a new
    ''' zdat.ardDictionary at a working folder. Otherwise zdat.ardDictionary stays Nothing, as
    ''' RestartCSDData left it.
    ''' </summary>
    Public Shared Sub setTempFolderLocation()

        'Resets fileLocation ready for new location or to single location for data files

        RestartCSDData()

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim docFile As String = Teigha.DatabaseServices.HostApplicationServices.Current.FindFile(acDoc.Name, acDoc.Database, FindFileHint.Default)
        Dim dwgNameWithNoExtension As String = Path.GetFileNameWithoutExtension(docFile)

        Dim dataFolderPath As String
        Dim appFilePath As String
        Dim usedDataFolderPath As String
        Dim di As IO.DirectoryInfo

        Try
            di = Directory.GetParent(docFile)

            appFilePath = di.FullName + "\" & dwgNameWithNoExtension & ".zip"
            dataFolderPath = di.FullName + "\" & dwgNameWithNoExtension & "-Data"
            'Here we return the DWG "original" location where the original Data folder resides
            usedDataFolderPath = di.FullName + "\" & dwgNameWithNoExtension & "-Data"
        Catch
            ' If the drawing's folder cannot be resolved, nothing past the restart happens.
            Exit Sub
        End Try

        origDataFolderLocation = usedDataFolderPath

        'Default Init
        If storeDataInAppTemp Then
            ' The folder is only recorded here; unlike SetupDataFolder and read, this method
            ' creates no folders.
            dataFolderPath = returnTempAppFolder(dwgNameWithNoExtension)
            zdat.ardDictionary = New clsARDDictionary
            zdat.ardDictionary.saveDataLocation(dataFolderPath)
        End If

    End Sub

    ''' <summary>
    ''' Returns the active drawing's file name without folder or extension, as resolved by FindFile.
    ''' For a drawing saved as Road1.dwg that is Road1.
    ''' </summary>
    Public Shared Function returnDWGFileName() As String

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim docFile As String = Teigha.DatabaseServices.HostApplicationServices.Current.FindFile(acDoc.Name, acDoc.Database, FindFileHint.Default)
        Dim dwgNameWithNoExtension As String = Path.GetFileNameWithoutExtension(docFile)

        Return dwgNameWithNoExtension

    End Function

    ''' <summary>
    ''' Clears in-memory project state so the data can be loaded again. With saveDrawing True it
    ''' first runs clsSaveProcedure.saveDrawing; read passes False. zdat.ardDictionary is set to
    ''' Nothing last, so a new location must be assigned before the data is used again, as
    ''' SetupDataFolder and read do.
    ''' </summary>
    Public Shared Sub RestartCSDData(Optional saveDrawing As Boolean = True)

        'Resets fileLocation ready for new location or to single location for data files

        If saveDrawing Then
            zqk11saveDrawing = New clsSaveProcedure
            zqk11saveDrawing.saveDrawing()
        End If

        resetStartUp()
        drains.arduV7ResetARDDrainage()
        r.CurrentRoadNumber = 0
        zdat.alignmentListCreated = False
        myalign = Nothing

        'Close all files in case copies are in use by Civil Site Design
        Try
            ' Errors from FileClose are ignored, so the reset still finishes.
            FileClose()
        Catch ex As Exception

        End Try

        zdat.ardDictionary = Nothing

    End Sub


    ''' <summary>
    ''' Packs the data folder. If this pack stored new data, it unpacks it straight back with
    ''' messages off and reloads the intersection data and session fields, so work continues from
    ''' the copy just stored.
    ''' </summary>
    Public Shared Sub arduv7BELVETECPackageCSDData()

        'Warn if backup is on for this project, as backup data can add considerably to the file size
        checkBackupOn()

        'First pack the CSD data
        Dim packTimeStamp As String = getStringTag("CSDPackTimeStamp")
        write()

        Dim success As Boolean = False
        ' Both flags must be True. result alone is also True when the record is missing, but
        ' success becomes True only when a stored value was actually read. A pack timestamp that
        ' write left unchanged means nothing was packed now, so an older pack is not unpacked
        ' over the current data folder.
        Dim result As Boolean = getBoolTag("CSDDataExists", success)

        If result And success And getStringTag("CSDPackTimeStamp") <> packTimeStamp Then
            'CSD Data does exist in dwg
            success = False
            ' The second argument is forceNoMsg, which skips read's closing message.
            read(success, True)
            If success Then
                initialiseArdIntersection(Nothing)
                LoadSession()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clearing erases the archive and the pack flags in the drawing, not the folder on disk.
    ''' </summary>
    Public Shared Sub arduv7BELVETECClearPackageCSDData()

        clearData()

    End Sub

    ''' <summary>
    ''' Asks for confirmation, then replaces the data folder with the drawing's archive. On success
    ''' it runs roads.initCSD, the three BELVETECBatchEvents rebuild calls, LoadSession and
    ''' regenerateDWG in that order. None of these runs if read fails.
    ''' </summary>
    Public Shared Sub arduv7BELVETECUnPackCSDData()

        'Call read and unpack data
        Dim success As Boolean = False
        Dim result As MsgBoxResult
        Dim timeStamp As String = getStringTag("CSDPackTimeStamp")

        ' The timestamp line is added only when one has been stored.
        If timeStamp <> "" Then
            result = MessageBox.Show("Are you sure you want to unpack CSD data that is currently stored in the DWG?" & vbNewLine & vbNewLine &
                                    "Warning: Current CSD Data folder will be overwritten." & vbNewLine & vbNewLine &
                                    "Time Stamp: " & timeStamp, "Unpack CSD Data", MessageBoxButtons.YesNo)
        Else
            result = MessageBox.Show("Are you sure you want to unpack CSD data that is currently stored in the DWG?" & vbNewLine & vbNewLine &
                                    "Warning: Current CSD Data folder will be overwritten.", "Unpack CSD Data", MessageBoxButtons.YesNo)
        End If

        If result = MsgBoxResult.Yes Then


            read(success, False)

            If success Then
                roads.initCSD(Nothing)
                BELVETECBatchEvents.recalcAllRoadObjects(Nothing)
                BELVETECBatchEvents.redrawRoadsPlan()
                BELVETECBatchEvents.rebuildDesignModels(Nothing, "")
                LoadSession()
                regenerateDWG()
            End If


        End If

    End Sub

    ''' <summary>
    ''' Opens the storage settings dialog modally.
    ''' </summary>
    Public Shared Sub arduv7BELVETECPackageDataSettings()

        Dim aJEBfrmDataStorageSettings As New AJEBfrmDataStorageSettings()
        Bricscad.ApplicationServices.Application.ShowModalDialog(aJEBfrmDataStorageSettings)

    End Sub

    ''' <summary>
    ''' Prepares the working folder: it clears the road number and dictionary, points a new
    ''' zdat.ardDictionary at the &lt;name&gt;-Data folder beside the drawing or at a temp working
    ''' folder, and creates that folder with its AdvRoads-10 subfolder. zdat.filePaths is created
    ''' last, after the folder exists and the location is recorded. Existing files are kept.
    ''' </summary>
    Public Shared Sub SetupDataFolder()

        Dim dataFolderPath As String
        Dim usedDataFolderPath As String
        Dim doNotDisplayMgs As Boolean = False
        Dim displayMsgs As Boolean = True

        'Handle deleting a data zip, old info and start with 
        r.CurrentRoadNumber = 0

        zdat.ardDictionary = Nothing

        Dim doc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim filePath As String = Teigha.DatabaseServices.HostApplicationServices.Current.FindFile(doc.Name, doc.Database, FindFileHint.Default)
        'Here we return where the data folder should reside
        Dim dwgNameWithNoExtension As String = System.IO.Path.GetFileNameWithoutExtension(filePath)

        Dim di As IO.DirectoryInfo
        Try
            di = Directory.GetParent(filePath)

            dataFolderPath = di.FullName + "\" & dwgNameWithNoExtension & "-Data"
            'Here we return the DWG "original" location where the original Data folder resides
            usedDataFolderPath = di.FullName + "\" & dwgNameWithNoExtension & "-Data"
        Catch
            ' When the drawing path cannot be resolved, the method returns with zdat.ardDictionary
            ' already Nothing.
            Exit Sub
        End Try

        origDataFolderLocation = usedDataFolderPath

        If storeDataInAppTemp Then
            dataFolderPath = returnTempAppFolder(dwgNameWithNoExtension)
            zdat.ardDictionary = New clsARDDictionary
            zdat.ardDictionary.saveDataLocation(dataFolderPath)
        Else
            zdat.ardDictionary = New clsARDDictionary
            zdat.ardDictionary.saveDataLocation(dataFolderPath)
        End If

        ' CreateDirectory also builds missing parent folders and does nothing for a folder already
        ' present.
        System.IO.Directory.CreateDirectory(dataFolderPath)
        System.IO.Directory.CreateDirectory(dataFolderPath & "\AdvRoads-10")

        zdat.filePaths = New clsDirectories

    End Sub


    ''' <summary>
    ''' Unpacks the drawing's archive into the working folder. In order: reset state and close
    ''' files, choose the folder, optionally zip the current folder as a safety copy, delete the
    ''' folder, recreate it, load the chunks, write them as &lt;name&gt;.zip beside the drawing,
    ''' extract, and delete that zip. success is True only when bytes were loaded and extracted.
    ''' </summary>
    Public Shared Sub read(ByRef success As Boolean, Optional ByVal forceNoMsg As Boolean = False)

        ' Set before anything else, so it is True even when the unpack fails.
        hasBeenSaved = True
        Dim dataFolderPath As String
        Dim backupFolderPath As String
        Dim usedDataFolderPath As String
        Dim safeBackup As Boolean = False
        Dim displayMsgs As Boolean = True

        success = False

        Dim filename As String
        Dim bytes As Byte() = Nothing

        Try
            ' RestartCSDData(False) resets state without saving the drawing. Its errors are
            ' ignored so the unpack still goes ahead.
            RestartCSDData(False)
        Catch ex As Exception

        End Try

        'Close all files in case copies are in use by Civil Site Design
        Try
            FileClose()
        Catch ex As Exception

        End Try

        Dim doc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim filePath As String = Teigha.DatabaseServices.HostApplicationServices.Current.FindFile(doc.Name, doc.Database, FindFileHint.Default)
        'Here we return where the data folder should reside
        Dim dwgNameWithNoExtension As String = System.IO.Path.GetFileNameWithoutExtension(filePath)

        Dim di As IO.DirectoryInfo
        Try
            di = Directory.GetParent(filePath)

            filename = di.FullName + "\" & dwgNameWithNoExtension & ".zip"
            ' Three paths beside the drawing: the temporary zip rebuilt from the drawing, the
            ' safety copy, and the default data folder. For Road1.dwg they are Road1.zip,
            ' Road1_CSDDataBackup.zip and Road1-Data.
            backupFolderPath = di.FullName + "\" & dwgNameWithNoExtension & "_CSDDataBackup.zip"
            dataFolderPath = di.FullName + "\" & dwgNameWithNoExtension & "-Data"
            'Here we return the DWG "original" location where the original Data folder resides
            usedDataFolderPath = di.FullName + "\" & dwgNameWithNoExtension & "-Data"
        Catch
            success = False
            Exit Sub
        End Try

        origDataFolderLocation = usedDataFolderPath

        'default Init
        If storeDataInAppTemp Then
            ' When the data is kept away from the drawing, the working folder becomes the path
            ' from returnTempAppFolder, and the safety copy below is made only if that path
            ' already exists.
            dataFolderPath = returnTempAppFolder(dwgNameWithNoExtension)
            zdat.ardDictionary = New clsARDDictionary
            zdat.ardDictionary.saveDataLocation(dataFolderPath)
        Else
            zdat.ardDictionary = New clsARDDictionary
            zdat.ardDictionary.saveDataLocation(dataFolderPath)
        End If

        Try

            ' A new safety copy replaces any older one. The copy stays on disk after the unpack,
            ' whatever the result.
            If safeOpenMode Then

                If Directory.Exists(dataFolderPath) Then

                    Try
                        If File.Exists(backupFolderPath) Then
                            File.Delete(backupFolderPath)
                        End If
                    Catch ex As Exception

                    End Try

                    ' A file locked by another program makes this throw, and the unpack is
                    ' abandoned before anything is deleted.
                    ZipFile.CreateFromDirectory(dataFolderPath, backupFolderPath)
                    safeBackup = True

                End If

            End If

        Catch ex As System.Exception

            MessageBox.Show("Unable to backup data folder prior to open: " & dataFolderPath &
                            vbNewLine & vbNewLine & "A common reason for this issue is that a file residing in the data folder is currently opened by another application. Pack mode has been turned 'off'." &
                            vbNewLine & vbNewLine & ex.Message, "Safe Open")

            success = False
            ' setTagDrawing(False) below writes CSDDataTag False and clears packedMode, so the
            ' drawing stops being treated as packed.
            safeBackup = False

            'set pack mode back to off
            setTagDrawing(False)

            Exit Sub
        End Try

        ' Deletion is tried twice. The first failure is silent; only a second failure reports an
        ' error and stops, with success False and no safety restore.
        If Directory.Exists(dataFolderPath) Then
            Try
                Directory.Delete(dataFolderPath, True)
            Catch ex As Exception

            End Try
        End If

        If Directory.Exists(dataFolderPath) Then

            'Unable to delete data file - alert user
            Try
                Directory.Delete(dataFolderPath, True)
            Catch ex As Exception

                MessageBox.Show("Error unpacking CSD data from the DWG." &
                                vbNewLine & vbNewLine & ex.Message, "Error")

                success = False
                safeBackup = False
                Exit Sub

            End Try
        End If

        ' A folder that cannot be created leaves success False, because LoadBinaryData is then
        ' skipped.
        Try
            Directory.CreateDirectory(dataFolderPath)
        Catch ex As Exception

        End Try

        If Directory.Exists(dataFolderPath) Then
            ' Read the CSDData bytes from the DWG
            bytes = LoadBinaryData(success)
        End If

        ' Extraction goes into the folder emptied above, so no existing files clash. The rebuilt
        ' zip is deleted whether extraction worked or not.
        If success Then
            ' Save it as a zip
            My.Computer.FileSystem.WriteAllBytes(filename, bytes, False)
            Try
                If File.Exists(filename) Then
                    ZipFile.ExtractToDirectory(filename, dataFolderPath)
                End If
            Catch ex As Exception
                success = False
            End Try
            If File.Exists(filename) Then
                File.Delete(filename)
            End If

        End If
        If Not success Then
            ' When no drawing data could be loaded or extracted, the safety backup is restored in
            ' place of what was extracted. Without a backup, an empty folder with the AdvRoads-10
            ' subfolder is created instead.
            If safeBackup Then
                'Data failed to open and package method changed. Try to open from backup zip - if it exists
                Try
                    If Directory.Exists(dataFolderPath) Then Directory.Delete(dataFolderPath, True)
                    ' The folder is emptied first so extraction starts clean. If the restore
                    ' fails, it is dropped silently and the unpack ends with success False.
                    ZipFile.ExtractToDirectory(backupFolderPath, dataFolderPath)
                    MessageBox.Show("There was an issue loading packed data from the DWG. Backed up data has been reinstated.", "Safe Open")
                Catch ex As System.Exception
                    displayMsgs = False
                End Try
            Else
                Directory.CreateDirectory(dataFolderPath)
                Directory.CreateDirectory(dataFolderPath & "\AdvRoads-10")
                Threading.Thread.Sleep(2000)
            End If

        End If

        ' The success message appears only when notifications are not suppressed and the caller
        ' did not pass forceNoMsg.
        If success Then
            If suppressNotifications Then

            Else
                If forceNoMsg Then
                    Exit Sub
                End If
                Dim result As DialogResult = MessageBox.Show("Civil Site Design data has been unpacked from the DWG file for editing",
                                        "Civil Site Design", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads the CSDDataTag flag into containsCSDData. When a value is stored, it also copies that
    ''' value into packedMode and PackModeSetting.PackModeOn. A missing or empty record leaves both
    ''' shared flags unchanged and gives False. Any error is swallowed and also gives False.
    ''' </summary>
    Public Shared Sub getTagDrawing(ByRef containsCSDData As Boolean)

        Try

            containsCSDData = False
            Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
            Dim acCurDb As Database = acDoc.Database
            Using acDoc.LockDocument()
                Using memStream As New MemoryStream()

                    Using binaryWriter As New BinaryWriter(memStream)
                        Using trans As Transaction = acDoc.TransactionManager.StartTransaction()
                            Try
                                Using acLypr As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForRead, False)
                                    If acLypr.Contains("CSDDataTag") = False Then
                                        Exit Sub
                                    Else
                                        Using xRec As Xrecord = trans.GetObject(acLypr.GetAt("CSDDataTag"), OpenMode.ForRead)
                                            Using resBuf As ResultBuffer = xRec.Data
                                                If resBuf Is Nothing Then
                                                    Exit Sub
                                                Else
                                                    ' Read data ...
                                                    Dim arrResbuf() As TypedValue = resBuf.AsArray()
                                                    If arrResbuf.Length = 0 Then
                                                        Exit Sub
                                                    Else
                                                        containsCSDData = CBool(arrResbuf(0).Value)
                                                        packedMode = containsCSDData
                                                        PackModeSetting.PackModeOn = containsCSDData
                                                    End If
                                                End If
                                                binaryWriter.Flush()
                                            End Using
                                        End Using
                                    End If
                                End Using
                                trans.Commit()

                            Catch ex As System.Exception
                                trans.Abort()
                                Throw ex
                            End Try
                        End Using
                    End Using
                End Using
            End Using
        Catch ex As Exception
            containsCSDData = False
        End Try


    End Sub

    ''' <summary>
    ''' Sets the pack-mode flags in memory first, then stores containsCSDData under CSDDataTag. If
    ''' the write throws, the in-memory flags have already changed.
    ''' </summary>
    Public Shared Sub setTagDrawing(ByVal containsCSDData As Boolean)

        packedMode = containsCSDData
        PackModeSetting.PackModeOn = containsCSDData

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database
        Using acDoc.LockDocument()
            Using resBuf As New ResultBuffer()
                resBuf.Add(New TypedValue(DxfCode.Bool, containsCSDData))
                Using trans As Transaction = acDoc.TransactionManager.StartTransaction()

                    Try
                        Using acLypr As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForWrite, False)
                            If acLypr.Contains("CSDDataTag") Then
                                Using xRec As Xrecord = trans.GetObject(acLypr.GetAt("CSDDataTag"), OpenMode.ForWrite)
                                    xRec.Data = resBuf
                                End Using
                            Else
                                Using xRec As New Xrecord()
                                    xRec.Data = resBuf
                                    acLypr.SetAt("CSDDataTag", xRec)
                                    trans.AddNewlyCreatedDBObject(xRec, True)
                                End Using
                            End If
                        End Using
                        trans.Commit()

                    Catch ex As System.Exception
                        trans.Abort()
                        Throw ex
                    End Try
                End Using
            End Using
        End Using

    End Sub


    ''' <summary>
    ''' Stores the archive bytes under CSDDataStore as a list of binary chunks of at most 255 bytes
    ''' each. On success it also turns pack mode on through setTagDrawing. A store error is shown to
    ''' the user and passed on.
    ''' </summary>
    Private Shared Sub SaveBinaryData(ByVal data As Byte())

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database
        Dim success As Boolean = False

        Using acDoc.LockDocument()
            ' Split the data into binary chunks of 255 bytes each
            Dim rbList As New List(Of TypedValue)
            Dim offset As Integer = 0
            Dim remaining As Integer = data.Length
            ' Worked example: 600 bytes give chunks of 255, 255 and 90 bytes, taken at offsets 0,
            ' 255 and 510. An empty array gives no chunks and an Xrecord with no values, which
            ' LoadBinaryData then reports as a failed load.
            Do While remaining > 0
                If remaining >= 255 Then
                    Dim temp(254) As Byte
                    Buffer.BlockCopy(data, offset, temp, 0, 255)
                    rbList.Add(New TypedValue(DxfCode.BinaryChunk, temp))
                    remaining -= 255
                    offset += 255
                Else
                    ' temp(remaining - 1) declares remaining elements, because a VB array bound is
                    ' the upper index.
                    Dim temp(remaining - 1) As Byte
                    Buffer.BlockCopy(data, offset, temp, 0, remaining)
                    rbList.Add(New TypedValue(DxfCode.BinaryChunk, temp))
                    remaining = 0
                    Exit Do
                End If
            Loop
            Dim rb As New ResultBuffer(rbList.ToArray)

            Using trans As Transaction = acDoc.TransactionManager.StartTransaction()
                Try
                    Using lockedNod As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForWrite, False)
                        ' Reusing the existing Xrecord replaces all its old chunks at once, so
                        ' nothing is left over from a larger earlier archive.
                        If lockedNod.Contains("CSDDataStore") Then
                            Using xRec As Xrecord = trans.GetObject(lockedNod.GetAt("CSDDataStore"), OpenMode.ForWrite)
                                ' Set the new contents of the Xrecord
                                xRec.Data = rb
                                success = True
                            End Using
                        Else
                            Using xRec As New Xrecord()
                                xRec.Data = rb

                                ' Add the new Xrecord to the NOD
                                lockedNod.SetAt("CSDDataStore", xRec)
                                trans.AddNewlyCreatedDBObject(xRec, True)
                                success = True
                            End Using
                        End If
                    End Using
                    trans.Commit()
                Catch ex As System.Exception
                    success = False
                    MessageBox.Show("Error storing Civil Site Design data in DWG." & vbNewLine & vbNewLine & ex.Message)
                    trans.Abort()
                    Throw ex
                End Try
            End Using
        End Using
        ' setTagDrawing runs after this transaction has ended, in a transaction of its own.
        If success Then
            setTagDrawing(True)
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds the archive by writing every chunk of CSDDataStore, in stored order, into a memory
    ''' stream. A missing, empty or wrongly typed record, or any error, gives Nothing with success
    ''' False, and errors are not passed on.
    ''' </summary>
    Private Shared Function LoadBinaryData(ByRef success As Boolean) As Byte()

        Dim data As Byte()
        success = False

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        Using acDoc.LockDocument()
            Using memStream As New MemoryStream()
                Using binaryWriter As New BinaryWriter(memStream)

                    Using trans As Transaction = acDoc.TransactionManager.StartTransaction()

                        Try
                            Using lockedNod As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForRead, False)

                                If lockedNod.Contains("CSDDataStore") = False Then
                                    success = False
                                    Exit Function
                                Else
                                    Using xRec As Xrecord = trans.GetObject(lockedNod.GetAt("CSDDataStore"), OpenMode.ForRead)
                                        Using resBuf As ResultBuffer = xRec.Data
                                            If resBuf Is Nothing Then
                                                success = False
                                                Exit Function
                                            Else
                                                ' Read data ...
                                                Dim arrResbuf() As TypedValue = resBuf.AsArray()
                                                If arrResbuf.Length = 0 Then
                                                    success = False
                                                    Exit Function
                                                Else
                                                    ' Only the first value's type is checked. The
                                                    ' exception is caught by the Catch below, not by the
                                                    ' caller.
                                                    If arrResbuf(0).TypeCode <> DxfCode.BinaryChunk Then
                                                        Throw New ApplicationException(
                                                            "NOD entry with key CSDDataStore contains header entry with incorrect data type")
                                                    End If
                                                    ' Write each array entry to the memory stream
                                                    Dim byteArray() As Byte

                                                    For i As Integer = 0 To arrResbuf.Length - 1
                                                        ' Each Value is a Byte array. BinaryWriter writes a
                                                        ' Byte array as raw bytes with no length prefix, so
                                                        ' the chunks join back into the original archive.
                                                        byteArray = arrResbuf(i).Value
                                                        binaryWriter.Write(byteArray)
                                                    Next
                                                    binaryWriter.Flush()
                                                End If
                                            End If
                                        End Using
                                    End Using
                                End If
                            End Using
                            ' ToArray copies the stream contents even though the writer still
                            ' holds the stream open.
                            data = memStream.ToArray()
                            trans.Commit()
                        Catch ex As System.Exception
                            trans.Abort()
                            Exit Function
                        End Try
                    End Using
                End Using

            End Using
        End Using
        ' This line is reached only when none of the early exits above fired and nothing threw.
        ' Those exits leave success False and return Nothing.
        success = True
        Return data

    End Function

    ''' <summary>
    ''' Removes the CSDDataStore Xrecord from the drawing and marks CSDDataExists False. Afterwards
    ''' it turns pack mode off through setTagDrawing, ignoring errors there.
    ''' </summary>
    Private Shared Sub EraseBinaryData()

        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        Using acDoc.LockDocument()
            Using memStream As New MemoryStream()
                Using binaryWriter As New BinaryWriter(memStream)
                    Using trans As Transaction = acDoc.TransactionManager.StartTransaction()
                        Try
                            Using lockedNod As DBDictionary = trans.GetObject(acDoc.Database.NamedObjectsDictionaryId, OpenMode.ForRead, False)
                                If lockedNod.Contains("CSDDataStore") = False Then
                                    ' Returning here also skips the setTagDrawing call at the end,
                                    ' so pack mode is left unchanged when no archive is stored.
                                    Exit Sub
                                End If

                                Dim obj As Xrecord
                                ' The dictionary stays open for read; the Xrecord itself is opened
                                ' for write and erased.
                                obj = trans.GetObject(lockedNod.GetAt("CSDDataStore"), OpenMode.ForWrite)
                                obj.Erase()
                                ' setBoolTag takes its own document lock and starts its own
                                ' transaction while this transaction is still open, so its change
                                ' is nested inside this one.
                                setBoolTag("CSDDataExists", False)
                            End Using
                            trans.Commit()
                        Catch ex As System.Exception
                            trans.Abort()
                            Throw ex
                        End Try
                    End Using

                End Using
            End Using
        End Using

        Try
            setTagDrawing(False)
        Catch
        End Try
    End Sub

End Class
