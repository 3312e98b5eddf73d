' Option Compare Text makes the string = and <> tests in this file ignore case, and the pack-mode
' label and folder-path checks depend on that. The form edits where CSD project data is stored and
' whether that data is packed into the drawing. Load copies shared settings and session fields
' into the controls, the handlers change them, and updateSettings and SaveSession write them back.
' Storage changes made while the drawing was tagged as packed at load set storeCSDDataChange, so
' OK repacks through updatePack. Stored versions sit in lstVersions.Tag, index-aligned with the
' list items, for restore, delete and tooltips.
Option Compare Text

Imports TD_Mgd
Imports BrxMgd
Imports BrxApp = Bricscad.ApplicationServices.Application
Imports BrxDocMgd = Bricscad.ApplicationServices.Document
Imports BrxDbMgd = Bricscad.DatabaseServices
Imports BrxEdMgd = Bricscad.EditorInput
Imports BrxFmMgd = Bricscad.Windows
Imports System.IO
Imports System.IO.Compression
Imports Bricscad.EditorInput
Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports devDept.Eyeshot
Imports devDept.Serialization
Imports devDept.Graphics
Imports Teigha.Runtime
Imports CDS = Teigha.Colors.ColorMethod
Imports STL = devDept.Eyeshot.Translators
Imports Eyeshot = devDept.Eyeshot
Imports Bricscad.Interop
Imports Bricscad.ApplicationServices
Imports BricscadApp.AcadApplication
Imports BricscadApp
Imports ardLibraries.clsACW
Imports ardLibraries.modPublics
Imports VbMgdAcad2.routines
Imports VbMgdAcad2.bcTables
Imports VbMgdAcad2.BELVETECUtilities
Imports VbMgdAcad2.Globals
Imports ardLibraries
Imports ardLibraries.AJEBDPIScaling
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports clsCommonRoutines
Imports com = clsCommonRoutines.clsCommon
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports TermReplacer
Imports modelViewerSuite
Imports VbMgdAcad2
Imports System.Windows.Forms.VisualStyles
Imports System.Runtime.InteropServices.ComTypes
Imports System.Drawing.Design

Public Class AJEBfrmDataStorageSettings

    ''' <summary>
    ''' True when the drawing carried the pack tag at load time; storage edits only set
    ''' storeCSDDataChange while this is True.
    ''' </summary>
    Dim packModeONLoadStatus As Boolean = False
    ''' <summary>
    ''' Set by any storage location or checkbox change made while pack mode was on at load;
    ''' btnOK_Click repacks only when this is True.
    ''' </summary>
    Dim storeCSDDataChange As Boolean = False
    ''' <summary>
    ''' Set only after updatePack confirms the packed data can be read back; the FormClosed handler
    ''' then queues the CSD initialisation.
    ''' </summary>
    Dim initCSD As Boolean = False

    Private Sub BELVETECDataStorageSettings_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Heights are scaled for the current DPI so the list and notes box keep their designed
        ' size on high-DPI screens.
        lstVersions.Height = AJEBDPIScaling.ScaleValue(289)
        txtSessionNotes.Height = AJEBDPIScaling.ScaleValue(114)
        AJEBDPIScaling.RescaleButtonImages(Me)

        ' These calls run before any shared field is copied into a control, so the controls below
        ' show the values in place after they finish.
        RestartCSDData(True)
        initialiseArdIntersection(Nothing)
        loadSettings()
        LoadSession()

        txtProjectName.Text = projectName
        txtProjectDescription.Text = projectDescription
        txtSessionNotes.Text = sessionDescription

        Dim tag As Boolean
        ' getTagDrawing fills tag ByRef; the result decides the label text and the pack status
        ' recorded for the whole session of this form.
        getTagDrawing(tag)

        If tag = False Then
            lblInfo.Text = "Pack mode: OFF"
            packModeONLoadStatus = False
        Else
            packModeONLoadStatus = True
        End If

        chkStoreDataInTemp.Checked = storeDataInAppTemp

        ' An empty tempFolderLocation stands for the LocalApplicationData\FennoVik default.
        ' updateSettings stores the default back as "".
        If tempFolderLocation = "" Then
            lblLocation.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "FennoVik")
        Else
            lblLocation.Text = tempFolderLocation
        End If

        chkDeleteDataOnDocClose.Checked = deleteDataOnDocClose
        chkSupressMessaging.Checked = suppressNotifications
        chkSafeOpen.Checked = safeOpenMode

        Try
            ' Reading zdat.filePaths can throw, and any error is ignored, so lblDataFolder keeps
            ' its designer text in that case.
            If zdat.filePaths IsNot Nothing Then
                lblDataFolder.Text = zdat.filePaths.datafolder
            End If
        Catch ex As Exception

        End Try

        ' With an empty GUID, as after clearing it for a template, no version list is built.
        If projectGUID <> "" Then
            PopulateVersionList(projectGUID)
        End If

        ' The context menu is built in code rather than in the designer; the Delete item removes
        ' the selected version folder from disk.
        contextMenu.Items.Add(deleteMenuItem)
        lstVersions.ContextMenuStrip = contextMenu
        AddHandler deleteMenuItem.Click, AddressOf DeleteSelectedDirectory

        setTempFolderFrameDisplay()

        ' The checkbox is hidden and is forced on here. While loading is still True the
        ' CheckedChanged handler does nothing, so the repack flag is set and the folder frame
        ' enabled explicitly.
        If chkStoreDataInTemp.Checked = False Then
            If packModeONLoadStatus = True Then storeCSDDataChange = True
            chkStoreDataInTemp.Checked = True
            setTempFolderFrameDisplay()
        End If

        belvetecTrans.evaluateForm(Me, True)
        ' Cleared only at the very end, so checkbox changes made by code during Load are not
        ' treated as user edits in chkStoreDataInTemp_CheckedChanged.
        loading = False

    End Sub

    ''' <summary>
    ''' Deletes the folder behind the selected version, then removes the same index from the list
    ''' items and from the Tag list so the two stay aligned.
    ''' </summary>
    Private Sub DeleteSelectedDirectory(sender As Object, e As EventArgs)

        If lstVersions.SelectedIndex <> -1 Then
            ' Item1 of each tuple is the version folder path, Item2 the display text and Item3 the
            ' session notes.
            Dim versionList As List(Of Tuple(Of String, String, String)) = lstVersions.Tag
            Dim selectedIndex As Integer = lstVersions.SelectedIndex
            Dim selectedVersion As Tuple(Of String, String, String) = versionList(selectedIndex)
            Dim selectedDirectory As String = selectedVersion.Item1

            ' Nothing is removed from the list until the user confirms and Directory.Delete
            ' succeeds; on failure the list is left as it was.
            Dim result As DialogResult = MessageBox.Show("Are you sure you want to delete this directory?" & vbCrLf & selectedDirectory, "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If result = DialogResult.Yes Then
                Try
                    Directory.Delete(selectedDirectory, True) ' Set the second parameter to True to delete subdirectories and files
                    lstVersions.Items.RemoveAt(selectedIndex)
                    versionList.RemoveAt(selectedIndex)
                    lstVersions.Tag = versionList
                    MessageBox.Show("Directory deleted successfully.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show("Error deleting directory: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Else
            MessageBox.Show("Please select a directory to delete.", "No Directory Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub


    ''' <summary>
    ''' Lists stored versions of the project with targetGUID found under the chosen storage
    ''' location, leaving out the folder that holds the current data. Example: a data folder
    ''' "X\Proj1\Data\" is trimmed to "X\Proj1\Data", its parent "X\Proj1" is compared ignoring
    ''' case, and the version folder equal to "X\Proj1" is dropped.
    ''' </summary>
    Public Sub PopulateVersionList(ByVal targetGUID As String)

        Dim localAppDataFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "FennoVik")

        localAppDataFolder = lblLocation.Text

        ' Get the projects with notes
        Dim sortedProjects = FindProjectsWithNotes(localAppDataFolder, targetGUID)

        Dim cDataFolder As String = lblDataFolder.Text
        ' Trailing separators are trimmed first; otherwise GetParent of "X\Proj1\Data\" would
        ' return "X\Proj1\Data" itself rather than "X\Proj1".
        cDataFolder = cDataFolder.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        Dim parentFolder As String = Directory.GetParent(cDataFolder).FullName.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)

        ' Filter out the project folder that matches the parent of the current data folder
        Dim filteredProjects As New List(Of Tuple(Of String, String, String))
        For Each project As Tuple(Of String, String, String) In sortedProjects
            Dim projectFolder As String = project.Item1.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
            If Not String.Equals(projectFolder, parentFolder, StringComparison.OrdinalIgnoreCase) Then
                filteredProjects.Add(project)
            End If
        Next

        lstVersions.Items.Clear()

        For Each project As Tuple(Of String, String, String) In filteredProjects

            lstVersions.Items.Add(project.Item2.ToString())

        Next

        ' The filtered tuples are stored in Tag so other handlers can map a list index back to its
        ' folder and notes.
        lstVersions.Tag = filteredProjects

    End Sub

    ''' <summary>
    ''' Used when the storage location changes, because the listed versions belong to the previous
    ''' location and can no longer be restored from there.
    ''' </summary>
    Private Sub disableRestore()
        lstVersions.Items.Clear()
        btnRestoreVersion.Enabled = False
    End Sub

    ''' <summary>
    ''' Only the label changes here; the new path reaches the shared settings through
    ''' updateSettings, when OK is pressed or a pack runs.
    ''' </summary>
    Private Sub btnSetTempFolder_Click(sender As Object, e As EventArgs) Handles btnSetTempFolder.Click

        Dim result As DialogResult = MessageBox.Show("Are you sure want to change the Project Storage Folder?" & vbNewLine & vbNewLine &
                                  "Note: All previous stored versions for this project will not be copied into the new Project Folder location.", "Confirmation",
                                  MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = DialogResult.Yes Then

            If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then

                lblLocation.Text = FolderBrowserDialog1.SelectedPath
                disableRestore()

                ' A new location while the drawing is packed means the packed data must be written
                ' again, which btnOK_Click does via updatePack.
                If packModeONLoadStatus = True Then storeCSDDataChange = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' SendStringToExecute queues the command, and its trailing space ends it like Enter, so it
    ''' runs after this form has finished closing.
    ''' </summary>
    Private Sub InitCSDOnClose()
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        acDoc.SendStringToExecute("arduv7InitCSD ", True, False, False)
        initialiseArdIntersection(Nothing)
    End Sub


    ''' <summary>
    ''' Saves settings, writes the data, then reads it back to confirm. hasCSDExists is reset to
    ''' False before read, so only a read that sets it True counts as success, and only then is the
    ''' form closed.
    ''' </summary>
    Private Sub updatePack()

        updateSettings()

        Dim hasCSDExists As Boolean = False
        Dim flag As Boolean = False

        ' Get the tag value and check if it exists
        write(False, "", True)
        ' getBoolTag returns whether the tag could be read; hasCSDExists receives the tag value
        ' itself, and both must be True to go on.
        flag = getBoolTag("CSDDataExists", hasCSDExists)

        ' Check if the tag is successfully retrieved
        If flag And hasCSDExists Then

            ' Tag retrieved successfully
            hasCSDExists = False

            read(hasCSDExists, True)

            If hasCSDExists = True Then
                initCSD = True
                MsgBox("CSD Data has been successfully packed into the current drawing.", MsgBoxStyle.Information, "Pack CSD Data")
                RestartCSDData(True)
                LoadSession()
                Me.Close()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Clears the CSDDataExists tag before asking, so a later check in updatePack sees True only if
    ''' the new write sets it.
    ''' </summary>
    Private Sub togglePackONModeON()

        Try

            Call checkBackupOn()
            ' The label says "On" while btnOK_Click tests for "ON"; with Option Compare Text these
            ' compare equal.
            lblInfo.Text = "Pack mode: On"
            setBoolTag("CSDDataExists", False)

            Dim msgBox As Integer
            msgBox = MessageBox.Show("Would you like to also pack CSD data into the current drawing?" & vbNewLine & vbNewLine & "Note: If haven't created any Civil Site Design data (perhaps this is a drawing template) choose the option 'No'.", "Pack CSD Data", MessageBoxButtons.YesNo)

            If msgBox = DialogResult.Yes Then
                updatePack()
                ' The pack just ran, so OK does not need to repack for storage changes made before
                ' this point.
                storeCSDDataChange = False
            Else
                ' When the user declines, only the pack tag is set and no data is written into the
                ' drawing.
                setTagDrawing(True)
            End If
        Catch ex As Exception
            MessageBox.Show("Error toggling ON pack mode." & vbNewLine & vbNewLine & ex.Message, "Error")
        End Try

    End Sub

    Private Sub btnSetPackMode_Click(sender As Object, e As EventArgs) Handles btnSetPackMode.Click
        ' The session is saved before pack mode is turned on, so the current session data is in
        ' place before anything is written.
        SaveSession(True)
        togglePackONModeON()

    End Sub

    ''' <summary>
    ''' Turns pack mode off: optionally clears packed data, clears the drawing tag, and updates the
    ''' label.
    ''' </summary>
    Private Sub btnSetDataFolderMode_Click(sender As Object, e As EventArgs) Handles btnSetDataFolderMode.Click

        Try

            Dim msgBox As Integer
            Dim tag As Boolean

            getTagDrawing(tag)

            msgBox = MessageBox.Show("Would you like to also remove packed CSD data from the current drawing?", "Remove Packed CSD Data", MessageBoxButtons.YesNo)

            If msgBox = DialogResult.Yes Then
                Call clearData()
            End If

            ' The reset-path hint is shown only when messages are not suppressed and
            ' origDataFolderLocation does not exist as a file.
            If chkSupressMessaging.Checked = False Then
                If System.IO.File.Exists(origDataFolderLocation) = False Then
                    MessageBox.Show("Note: Run the 'Reset Data Path' command (after exiting this dialog), if you would like to move the -Data folder back to the same directory as the DWG file.", "Reset Data Folder Location")
                End If
            End If

            setTagDrawing(False)
            lblInfo.Text = "Pack mode: OFF"
        Catch ex As Exception
            MessageBox.Show("Error toggling OFF pack mode." & vbNewLine & vbNewLine & ex.Message, "Error")
        End Try

    End Sub


    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies the controls back into the shared settings and saves them. The default
    ''' LocalApplicationData\FennoVik path is stored as "", which Load turns back into the full
    ''' path.
    ''' </summary>
    Private Sub updateSettings()
        storeDataInAppTemp = chkStoreDataInTemp.Checked
        If lblLocation.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "FennoVik") Then
            tempFolderLocation = ""
        Else
            tempFolderLocation = lblLocation.Text
        End If

        deleteDataOnDocClose = chkDeleteDataOnDocClose.Checked
        suppressNotifications = chkSupressMessaging.Checked
        safeOpenMode = chkSafeOpen.Checked
        saveSettings()
    End Sub

    ''' <summary>
    ''' Order matters: the text fields go into the shared session values before SaveSession, and any
    ''' needed repack happens before the final settings save and data cleanup.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        projectName = txtProjectName.Text
        projectDescription = txtProjectDescription.Text
        sessionDescription = txtSessionNotes.Text
        SaveSession(True)

        ' Repacks only when the form shows pack mode on and a storage change was recorded;
        ' updatePack may already close the form, but the rest of this handler still runs.
        If lblInfo.Text = "Pack mode: ON" And storeCSDDataChange = True Then
            MessageBox.Show("Data storage settings have been changed whilst 'Packed Mode' is ON. The software will now ensure CSD Data is correctly stored.", "Data Storage Change")
            updatePack()
        End If

        updateSettings()

        Try
            ' Failures of deleteCurrentData are ignored so the form still closes.
            deleteCurrentData()
        Catch ex As Exception
        End Try

        initialiseArdIntersection(Nothing)

        Me.Close()

    End Sub

    Private Sub lblLocation_Click(sender As Object, e As EventArgs) Handles lblLocation.Click
        Try
            ' UseShellExecute lets the shell open the folder path in the file browser; errors such
            ' as a missing folder are ignored.
            Dim psi As New ProcessStartInfo With {
            .FileName = lblLocation.Text,
            .UseShellExecute = True
        }
            Process.Start(psi)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lblDataFolder_Click(sender As Object, e As EventArgs) Handles lblDataFolder.Click
        Try
            Dim psi As New ProcessStartInfo With {
            .FileName = lblDataFolder.Text,
            .UseShellExecute = True
        }
            Process.Start(psi)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the storage location back to the default FennoVik folder, with the same confirmation
    ''' and repack flag as choosing a folder.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click

        Dim result As DialogResult = MessageBox.Show("Are you sure want to change the Project Storage Folder?" & vbNewLine & vbNewLine &
                          "Note: All previous stored versions for this project will not be copied into the new Project Folder location.", "Confirmation",
                          MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = DialogResult.Yes Then

            disableRestore()

            lblLocation.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "FennoVik")

            If packModeONLoadStatus = True Then storeCSDDataChange = True

        End If

    End Sub

    ''' <summary>
    ''' The group box holding the folder controls is usable only while storing data in the temp
    ''' location is checked.
    ''' </summary>
    Private Sub setTempFolderFrameDisplay()
        If chkStoreDataInTemp.Checked = True Then
            GroupBox2.Enabled = True
        Else
            GroupBox2.Enabled = False
        End If
    End Sub

    Private Sub chkStoreDataInTemp_CheckedChanged(sender As Object, e As EventArgs) Handles chkStoreDataInTemp.CheckedChanged
        ' Ignored during Load; after that, toggling the checkbox while pack mode was on at load
        ' marks the data for repacking.
        If loading = False And packModeONLoadStatus = True Then storeCSDDataChange = True
        If loading = False Then setTempFolderFrameDisplay()
    End Sub


    Private Sub chkSupressMessaging_CheckedChanged(sender As Object, e As EventArgs) Handles chkSupressMessaging.CheckedChanged
    End Sub

    Private Sub btnVideoLink_Click(sender As Object, e As EventArgs) Handles btnVideoLink.Click

        Call runFormVideoLink("Pack Mode")

    End Sub

    ''' <summary>
    ''' Empties the storage location but keeps the folder of the current project. The kept path is
    ''' built from the location and a name taken from the data folder path.
    ''' </summary>
    Private Sub CleanTempFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CleanTempFolderToolStripMenuItem.Click

        Try

            Dim folderPath As String = lblLocation.Text

            ' Example: with "L" as the location and a data folder "X\Proj1\Data\",
            ' GetSecondLastFolder returns "Proj1", giving "L\Proj1"; DeleteDirectory skips a
            ' subfolder only when its full path equals that string.
            Dim ignoreFolder As String = folderPath & "\" & GetSecondLastFolder(lblDataFolder.Text)

            Dim userResponse As DialogResult = MessageBox.Show("Are you sure you want to delete all files and folders in " & folderPath & "? Ensure that no other 'Packed' datasets are currently opened.", "Confirmation", MessageBoxButtons.YesNo)
            If userResponse = DialogResult.Yes Then

                DeleteDirectory(folderPath, ignoreFolder)

                MessageBox.Show("Deletion completed!")

                Me.Close()

            Else
                MessageBox.Show("Deletion canceled.")
            End If

        Catch ex As Exception
            MessageBox.Show("Deletion failed: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Splits on the directory separator and takes the element three from the end. "C:\A\B\Data\"
    ''' yields "C:","A","B","Data","" so it returns "B", while "C:\A\B\Data" yields "A", so the
    ''' result depends on a trailing separator.
    ''' </summary>
    Function GetSecondLastFolder(fullPath As String) As String
        Dim pathArray As String() = fullPath.Split(Path.DirectorySeparatorChar)

        If pathArray.Length < 3 Then
            Return "" ' Return an empty string if there are not enough folders in the path
        End If

        Return pathArray(pathArray.Length - 3)
    End Function

    ''' <summary>
    ''' Removes every file in directoryPath and recurses into each subfolder except one whose path
    ''' equals currentPath. Read-only attributes are cleared first so File.Delete can remove those
    ''' files.
    ''' </summary>
    Sub DeleteDirectory(directoryPath As String, currentPath As String)

        Dim deletedItself As Boolean = True

        ' Delete all files in the directory
        For Each filePath As String In Directory.GetFiles(directoryPath)
            File.SetAttributes(filePath, FileAttributes.Normal)
            File.Delete(filePath)
        Next

        ' Delete all subdirectories recursively
        For Each folderPath As String In Directory.GetDirectories(directoryPath)
            ' This comparison ignores case under Option Compare Text; the matched folder and
            ' everything in it is left untouched.
            If folderPath = currentPath Then
                deletedItself = False
            Else
                DeleteDirectory(folderPath, currentPath)
            End If
        Next

        ' Delete the directory itself
        If deletedItself = True Then
            Directory.Delete(directoryPath, False)
        End If

    End Sub

    Private Sub OpenTempFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenTempFolderToolStripMenuItem.Click

        Try

            Dim localAppDataFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "FennoVik")

            ' Opens the current storage location, whether it is the default FennoVik folder or a
            ' chosen one; errors starting the shell are ignored.
            If lblLocation.Text = localAppDataFolder Then
                localAppDataFolder = localAppDataFolder
            Else
                localAppDataFolder = lblLocation.Text
            End If

            Try
                Dim psi As New ProcessStartInfo With {
                    .FileName = localAppDataFolder,
                    .UseShellExecute = True
                }
                Process.Start(psi)
            Catch ex As Exception
            End Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub AJEBfrmDataStorageSettings_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If initCSD = True Then
            InitCSDOnClose()
        End If
    End Sub

    Dim toolTip As New System.Windows.Forms.ToolTip()
    Dim contextMenu As New ContextMenuStrip()
    Dim deleteMenuItem As New ToolStripMenuItem("Delete")

    Dim lastTooltipIndex As Integer = -1
    Dim loading As Boolean = True

    ''' <summary>
    ''' Shows the session notes (Item3) of the item under the pointer. lastTooltipIndex stops the
    ''' tooltip being reset on every mouse move within the same item.
    ''' </summary>
    Private Sub lstVersions_MouseMove(sender As Object, e As MouseEventArgs) Handles lstVersions.MouseMove

        ' IndexFromPoint returns -1 when the pointer is not over an item, which the range checks
        ' below exclude.
        Dim index As Integer = lstVersions.IndexFromPoint(e.Location)

        If index <> lastTooltipIndex AndAlso index >= 0 AndAlso index < lstVersions.Items.Count Then

            Dim versionList As List(Of Tuple(Of String, String, String)) = DirectCast(lstVersions.Tag, List(Of Tuple(Of String, String, String)))
            Dim sessionNotes As String = versionList(index).Item3

            toolTip.SetToolTip(lstVersions, sessionNotes)

            ' Update the last shown tooltip index
            lastTooltipIndex = index

        End If

    End Sub

    ''' <summary>
    ''' Restores a stored version over the current data: detach COGO points, optionally zip a
    ''' backup, replace the data folder, then reinitialise and redraw the road and drain models.
    ''' </summary>
    Private Sub btnRestoreVersion_Click(sender As Object, e As EventArgs) Handles btnRestoreVersion.Click

        Dim localAppDataFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "FennoVik")

        If lstVersions.SelectedIndex <> -1 Then

            Dim result As DialogResult = MessageBox.Show("Are you sure you want to restore this version? Your current data will be backed up and replaced.", "Restore Version", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If result = DialogResult.Yes Then

                ' COGO handlers and objects are removed and CSD data restarted before the folder
                ' is replaced, so no loaded objects are tied to the files being deleted.
                Call removeCogoPointHandlers()
                Call deleteCOGOPointsObjects()
                RestartCSDData(True)

                Try

                    Dim selectedIndex As Integer = lstVersions.SelectedIndex
                    Dim versionList As List(Of Tuple(Of String, String, String)) = lstVersions.Tag
                    Dim selectedVersion As Tuple(Of String, String, String) = versionList(selectedIndex)
                    Dim selectedDirectory As String = selectedVersion.Item1

                    Dim currentDataFolder As String = lblDataFolder.Text
                    currentDataFolder = currentDataFolder.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
                    ' The folder replaced is the parent of the displayed data folder, the same
                    ' folder PopulateVersionList hides from the list.
                    Dim parentFolder As String = Directory.GetParent(currentDataFolder).FullName
                    currentDataFolder = parentFolder

                    ' The backup always goes to the default FennoVik folder, not lblLocation. Its
                    ' name uses a timestamp to the second, and ZipFile.CreateFromDirectory throws
                    ' if a file with that name already exists.
                    Dim backupZipFileName As String = Path.Combine(localAppDataFolder, "DataBackup_" & DateTime.Now.ToString("yyyyMMddHHmmss") & ".zip")

                    ' The zip backup is made only in safe-open mode; without it the current data
                    ' is deleted with no copy.
                    If chkSafeOpen.Checked = True Then
                        If Directory.Exists(currentDataFolder) Then
                            ' Create a zip file of the current data folder
                            ZipFile.CreateFromDirectory(currentDataFolder, backupZipFileName)
                        Else
                            ' Handle the case where the current data folder doesn't exist
                            MessageBox.Show("Current data folder does not exist.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If

                    ' Delete the current data folder
                    Directory.Delete(currentDataFolder, True)

                    ' Copy the selected directory to the current data folder
                    CopyDirectory(selectedDirectory, currentDataFolder)

                    If chkSafeOpen.Checked = True Then
                        MessageBox.Show("Version restored successfully. A backup of your previous data has been saved at:" & vbCrLf & backupZipFileName, "Restore Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Version restored successfully.", "Restore Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    ' After the files are in place, CSD data is restarted and reinitialised and
                    ' the data folder is checked again before road objects are recalculated and
                    ' redrawn.
                    RestartCSDData(True)
                    Call VbMgdAcad2.BELVETECUtilities.initCSD()
                    BELVETECCogoPointManager.currentDataFolder = ""
                    checkDataFolder(True)

                    recalcAllRoadObjects(Nothing)
                    rebuildDesignModels(Nothing, "")

                    redrawRoadsPlan()
                    Call drains.arduV7DRAINdrawPipes()
                    Call updateScreen()
                    Me.Close()

                Catch ex As Exception
                    MessageBox.Show("An error occurred while restoring the version: " & ex.Message, "Restore Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If

        Else
            MessageBox.Show("Please select a version to restore.", "No Version Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Copies files and subfolders from sourceDir into destDir recursively. Existing target files
    ''' are overwritten, and files only in destDir are kept.
    ''' </summary>
    Public Sub CopyDirectory(sourceDir As String, destDir As String)
        If Not Directory.Exists(destDir) Then

            Directory.CreateDirectory(destDir)
        End If

        ' Copy files
        For Each filePath As String In Directory.GetFiles(sourceDir)
            Dim fileName As String = Path.GetFileName(filePath)
            Dim targetPath As String = Path.Combine(destDir, fileName)

            ' Overwrite the file if it already exists
            File.Copy(filePath, targetPath, True)
        Next

        ' Copy subdirectories
        For Each subDir As String In Directory.GetDirectories(sourceDir)
            Dim folderName As String = Path.GetFileName(subDir)
            Dim targetPath As String = Path.Combine(destDir, folderName)

            ' Recursively copy subdirectories
            CopyDirectory(subDir, targetPath)
        Next

    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    ''' <summary>
    ''' A new GUID separates this drawing from its stored versions; the list and its Tag are cleared
    ''' and the session saved before the form closes.
    ''' </summary>
    Private Sub ResetProjectGUIDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetProjectGUIDToolStripMenuItem.Click

        Dim result As DialogResult = MessageBox.Show("Are you sure you want to reset the Project GUID?" & vbNewLine & vbNewLine &
                                  "Note: This will disconnect all stored versions for this project.", "Confirmation",
                                  MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = DialogResult.Yes Then

            projectGUID = GenerateGUID()

            lstVersions.Items.Clear()
            lstVersions.Tag = Nothing
            btnRestoreVersion.Enabled = False

            SaveSession(True)
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Clears the GUID so a template carries none; Load then skips building the version list. The
    ''' session and data are written and the document is saved through the COM document object.
    ''' </summary>
    Private Sub ClearProjectGUIDforDWTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearProjectGUIDforDWTToolStripMenuItem.Click

        Dim result As DialogResult = MessageBox.Show("Are you sure you want to clear the Project GUID for this Drawing Template?" & vbNewLine & vbNewLine &
                                  "Note: This will disconnect all stored versions for this project. This DWG/DWT will also be saved to file.", "Confirmation",
                                  MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = DialogResult.Yes Then
            projectGUID = ""

            lstVersions.Items.Clear()
            lstVersions.Tag = Nothing
            btnRestoreVersion.Enabled = False

            SaveSession(False)
            ' SaveSession(False) and write(False, "", False) run before the save, so the saved
            ' file holds the cleared GUID.
            write(False, "", False)

            Dim tmpdoc As BricscadApp.AcadDocument = acadDWG()
            tmpdoc.Save()

            Me.Close()


        End If

    End Sub

End Class
