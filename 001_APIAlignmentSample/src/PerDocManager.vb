' Keeps one PerDocController for each open drawing and reacts to the drawing collection's
' activate, deactivate and destroy events. Activation does most of the work: it reads the
' drawing's ARDRUN marker, registers a controller on first sight, detects a change of project
' drawing, runs the startup checks and data-folder handling, then resets session data and launches
' toolspaces. The shared flag zdat.ignoreAlignmentModifyEvent guards this work against re-entry
' and is raised while Initialize seeds controllers. Two commands add and remove this assembly's
' demand-load entry in the current user's registry. Option Compare Text makes every = and <>
' string test here ignore case, but String.Contains stays case-sensitive.
Option Compare Text

Imports System.Windows.Forms
Imports BrxDbMgd = Bricscad.DatabaseServices
Imports ardLibraries.clsARDDictionary
Imports ardLibraries.modPublics
Imports VbMgdAcad2.BELVETECUtilities
Imports ardLibraries.clsAutocadDrawingName
Imports ardLibraries.clsDirectories
Imports ardLibraries.clsACW
Imports ardLibraries.modStandardRoutines
Imports ardLibraries.ytestRoutineMod1
Imports clsCommonRoutines.CSALicensingManager
Imports Teigha.DatabaseServices


Public Class PerDocManager

    ''' <summary>
    ''' Kept so Terminate removes the handlers from the same collection that Initialize subscribed
    ''' to.
    ''' </summary>
    Private _DocumentManager As Bricscad.ApplicationServices.DocumentCollection
    ''' <summary>
    ''' Shared, so every PerDocManager uses one map, and each call to Initialize replaces it with a
    ''' fresh one.
    ''' </summary>
    Private Shared _Controllers As Dictionary(Of Bricscad.ApplicationServices.Document, PerDocController)
    Private activatedcalled As Integer

    ''' <summary>
    ''' Environment.TickCount counts milliseconds since system start and turns negative after about
    ''' 24.9 days of uptime; it is only used here as the base for activation timing.
    ''' </summary>
    Private Function GetTickCount() As Integer
        Return Environment.TickCount
    End Function

    Public Sub New()
        Initialize()
    End Sub

#Region "Initialization"

    ''' <summary>
    ''' Runs from the constructor, so the handlers are live as soon as the manager exists.
    ''' </summary>
    Public Sub Initialize()

        ' While this flag is raised, DocumentActivated returns straight after its point-monitor
        ' step, so no project work runs during setup.
        zdat.ignoreAlignmentModifyEvent = True

        _DocumentManager = Bricscad.ApplicationServices.Application.DocumentManager

        _Controllers = New Dictionary(Of Bricscad.ApplicationServices.Document, PerDocController)

        ' Drawings that are already open get their controllers here; drawings opened later are
        ' added on their first activation.
        For Each doc As Bricscad.ApplicationServices.Document In _DocumentManager
            _Controllers.Add(doc, New PerDocController(doc))
        Next

        AddHandler _DocumentManager.DocumentActivated, AddressOf DocumentActivated
        AddHandler _DocumentManager.DocumentToBeDeactivated, AddressOf DocumentToBeDeactivated
        AddHandler _DocumentManager.DocumentToBeDestroyed, AddressOf DocumentToBeDestroyed
        zdat.ignoreAlignmentModifyEvent = False
    End Sub

    ''' <summary>
    ''' Only detaches the handlers; the controllers stay in the shared map.
    ''' </summary>
    Public Sub Terminate()
        RemoveHandler _DocumentManager.DocumentActivated, AddressOf DocumentActivated
        RemoveHandler _DocumentManager.DocumentToBeDestroyed, AddressOf DocumentToBeDestroyed
        RemoveHandler _DocumentManager.DocumentToBeDeactivated, AddressOf DocumentToBeDeactivated
    End Sub

#End Region 'Initialization

    ''' <summary>
    ''' Does nothing when roads is Nothing. Otherwise it closes floating windows, all open forms and
    ''' the toolspaces, then clears the current data path before notifying the stringer connection.
    ''' </summary>
    Private Sub DocumentToBeDeactivated(sender As Object, e As Bricscad.ApplicationServices.DocumentCollectionEventArgs)
        Dim openforms As List(Of Form)

        If roads Is Nothing Then Return

        Try
            ' The empty catch lets form and toolspace cleanup run even when closing the floating
            ' windows fails.
            roads.cleanupFloatingWindows() ' to close all the manager floating window
        Catch ex As Exception

        End Try

        'Issue in 2024, the document to be deactivated isn't fired if there is a tab open.
        openforms = OpenedCSAForms()
        ' Loops over a copied list, because closing a form removes it from Application.OpenForms,
        ' and enumerating that live collection while it changes would throw.
        For Each Csaform As Form In openforms
            Csaform.Close()
        Next


        roads.ClearToolspaces() ' to cleanup ardToolspaceManager nicely
        ' Cleared before tellStringerConnectDWGChange runs, so that call sees no current data
        ' path.
        VbMgdAcad2.BELVETECUtilities.currentDataPath = ""
        roads.tellStringerConnectDWGChange()

    End Sub

    ''' <summary>
    ''' Copies every entry of Application.OpenForms into a new list with no filtering by form type,
    ''' so callers can close forms while looping.
    ''' </summary>
    Public Function OpenedCSAForms() As List(Of Form)
        Dim allOpenedCSAForm As New List(Of Form)

        For Each openForm As Form In Application.OpenForms
            allOpenedCSAForm.Add(openForm)
        Next

        Return allOpenedCSAForm
    End Function

    ''' <summary>
    ''' Stages run in order: point monitor, re-entry guard, ARDRUN read, plot-sections shortcut,
    ''' controller registration, project check, change detection with startup checks, then separate
    ''' guarded blocks for session data, translation, cogo points and toolspaces. The final
    ''' statement clears the guard flag.
    ''' </summary>
    Private Sub DocumentActivated(sender As Object, e As Bricscad.ApplicationServices.DocumentCollectionEventArgs)
        ' A Boolean set to Nothing is False. It only becomes True when checkIfDrawingHasChanged
        ' reports a change, and it later selects the session-data reset and the toolspace
        ' relaunch.
        Dim finishDoc As Boolean = Nothing
        Dim isDocumentNewlyAdded As Boolean = False

        Dim myARDRunState As String
        Dim startResult As startUpResult

        Try
            ' The PointMonitor handler is attached at most once per session, on the editor of the
            ' MDI active document. Any failure leaves pointMonitorON False, so the next activation
            ' tries again.
            If Not zdat.pointMonitorON Then
                Try
                    Dim ed As Bricscad.EditorInput.Editor = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Editor
                    If Not ed Is Nothing Then
                        AddHandler ed.PointMonitor, AddressOf MyPointMonitor
                        zdat.pointMonitorON = True
                    Else
                        zdat.pointMonitorON = False
                    End If
                Catch ex As Exception
                    zdat.pointMonitorON = False
                End Try
            End If

            ' Re-entry guard. The flag is raised just below, each early exit after that clears it
            ' first, and it is cleared again at the end.
            If zdat.ignoreAlignmentModifyEvent Then Exit Sub

            zdat.ignoreAlignmentModifyEvent = True
            If e.Document Is Nothing Then
                zdat.ignoreAlignmentModifyEvent = False
                Exit Sub
            End If


            Dim arddict As New clsARDDictionary
            Try
                ' A failed read counts as "NO", so the drawing is treated as a non-project
                ' drawing.
                myARDRunState = arddict.returnData("ARDRUN")
            Catch ex As Exception
                myARDRunState = "NO"
            End Try

            If Not zdat.filePaths Is Nothing Then
                ' Checked only once filePaths exists. This branch leaves before controller
                ' registration, so a plot-sections drawing gets no controller here.
                If e.Document.Name.Contains("_Plot_Sections.dwg") Then 'So we flag the end of the plotting process when the dwg name is switched to the new one. It could have failed, while the dwg has been changed back, so that won't work but better than nothing
                    roads.finishplotting()
                    'clean the _sheetACWPoints dictionary to speed up the AcadCorridorWindow manager.
                    SetUpdateFlag() 'use to let the _sheetACWPoints dictionary to be removed after disassociating the fully.dwt template.
                    updateDrawing()

                    zdat.ignoreAlignmentModifyEvent = False
                    Exit Sub
                End If
            End If

            ' The first activation of a drawing opened after Initialize registers it. The flag
            ' then limits the toolspace launch further down to two toolspaces.
            If Not _Controllers.ContainsKey(e.Document) Then
                _Controllers.Add(e.Document, New PerDocController(e.Document))
                isDocumentNewlyAdded = True 'This doc was just opened (non-samefile)
            End If

            ' Trim plus text comparison accept values such as " yes " or "Yes". Anything else
            ' leaves after the controller is registered, so the translation, cogo and toolspace
            ' blocks below do not run.
            If Trim(myARDRunState) <> "YES" Then
                zdat.ignoreAlignmentModifyEvent = False
                Exit Sub   'just do nothing if the drwing is not an ARD drawing
            End If

            ' A new drawing-name object starts with the placeholder "???***". drawingHasChanged is
            ' called while the current name still equals that placeholder.
            If zdat.drawingName Is Nothing Then zdat.drawingName = New clsAutocadDrawingName("???***")

            If Not zdat.drawingName Is Nothing Then
                finishDoc = zdat.drawingName.checkIfDrawingHasChanged()

                If zdat.drawingName.currentdwg = "???***" Then zdat.drawingName.drawingHasChanged()

                If finishDoc = True Then
                    checkForDataFolders = True
                    zdat.resetforchangeindrawing()
                    drawingData = Nothing

                    ' A False result leads either to the folder message, or to an exit when the
                    ' message does not apply.
                    If Not startUpChecks(False, False, True, False, startResult, "|CPR") Then

                        Dim ifnoDataFolderAutoCreat As Boolean = False  'only set to true if YES is set to create it
                        ' Unlike the earlier test, this compares the untrimmed value. Only a value
                        ' equal to YES apart from case, together with a dataFolderIssue result,
                        ' enables the message.
                        If myARDRunState = "YES" And startResult = startUpResult.dataFolderIssue Then
                            ifnoDataFolderAutoCreat = True
                        End If

                        Dim docPathDws As String = Nothing
                        Try
                            ' Takes its name from the MDI active document rather than e.Document.
                            ' If that lookup fails, docPathDws stays Nothing.
                            Dim doc As Bricscad.ApplicationServices.Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
                            docPathDws = System.IO.Path.GetFileName(doc.Name)
                            ' Drawings created by a publish run leave quietly without the message.
                            ' This matches IsDWGFromPublishCommand.
                            If doc.Name.Contains("AcPublish") Then
                                ifnoDataFolderAutoCreat = False
                                checkForDataFolders = False
                                zdat.ignoreAlignmentModifyEvent = False
                                Exit Sub
                            End If
                        Catch ex As Exception
                        End Try

                        ' Mid is 1-based and compares case-insensitively here. For example,
                        ' "tbd-road.dwg" matches and exits, while a name of exactly "TBD-" is not
                        ' checked because its length is not above 4.
                        If docPathDws.Length > 4 Then
                            If Mid(docPathDws, 1, 4) = "TBD-" Then
                                ifnoDataFolderAutoCreat = False
                                checkForDataFolders = False
                                zdat.ignoreAlignmentModifyEvent = False
                                Exit Sub
                            End If
                        End If

                        'display the dialog
                        If ifnoDataFolderAutoCreat = True And CheckingLic = False Then
                            ' The message is shown only when auto-creation applies and no licence
                            ' check is in progress. Otherwise the else branch leaves without
                            ' setting up project data.
                            MessageBox.Show("This drawing or drawing template has been previously used with Civil Site Design." & vbCrLf & vbCrLf &
                                "By default, a new data folder has been created." & vbCrLf & vbCrLf &
                                "1." & vbTab & "How do I stop this reoccurring on my drawing file? " & vbCrLf & vbCrLf &
                                "   •" & vbTab & "General tab -> Utilities Panel (pulldown) -> Disassociate Drawing" & vbCrLf &
                                "   •" & vbTab & "Save & Close the dwg file" & vbCrLf &
                                "   •" & vbTab & "Delete the data folder" & vbCrLf & vbCrLf &
                                "2." & vbTab & "How do I stop this on future drawing files originating from a template? " & vbCrLf & vbCrLf &
                                "   •" & vbTab & "Open the source .dwt / .dwg template file" & vbCrLf &
                                "   •" & vbTab & "General tab -> Utilities Panel (pulldown) -> Disassociate Drawing " & vbCrLf &
                                "   •" & vbTab & "Save & Close the file" & vbCrLf &
                                "   •" & vbTab & "Delete the data folder" & vbCrLf & vbCrLf &
                                "More information can be found in the following online documentation: " & vbCrLf &
                                "docs.example/release-notes-v2210",
                            "Previous Data Folder Detected")

                            zdat.filePaths = New clsDirectories
                        Else
                            checkForDataFolders = False
                            zdat.ignoreAlignmentModifyEvent = False
                            Exit Sub
                        End If
                    End If

                    ' Reached either when the startup checks pass or after the folder message has
                    ' been shown.
                    checkForDataFolders = False

                    documentChangedARDNotInit = True
                    registerApps()

                    Try
                        zdat.filePaths = New clsDirectories
                        ' The presence of this file switches on the diagnostic message box and the
                        ' timing file dump.
                        If PBFileExists("c:\temp\timing.txt") Then
                            MsgBox("Document activated " & zdat.drawingName.currentdwg)
                        End If

                        ' A fresh timing list and base tick are set just before the road reset and
                        ' pipe reference setup, and updateTiming writes into that same list
                        ' afterwards.
                        zdat.timingOutput = New List(Of String)
                        zdat.baseTime = GetTickCount()

                        roads.resetCurrentRoad()
                        zdat.calledFromPluginInitialisation = True 'to avoid autoUpdate setting to increase the speed of displaying piperun or channel in BELVETEC toolspace.
                        setPipeReference()
                        zdat.calledFromPluginInitialisation = False
                        updateTiming("Doc Activated ", zdat.timingOutput)
                        If PBFileExists("c:\temp\timing.txt") Then
                            System.IO.File.WriteAllLines(zdat.filePaths.tempDirectory & "checkTiming.txt", zdat.timingOutput.ToArray) 'set a seperate timing file
                            displayFile(zdat.filePaths.tempDirectory & "checkTiming.txt") 'display the seperate timing file
                        End If

                        If zdat.advancedsettings.chkLoadOnlyonARDCommand Then
                            resetStartUp()
                        End If
                    Catch ex As Exception
                        ' Resets the initialisation flag so it does not stay True if
                        ' setPipeReference throws part-way through.
                        zdat.calledFromPluginInitialisation = False
                    End Try
                End If
            End If


        Catch ex As Exception
        End Try

        ' Each later stage sits in its own Try, so a failure in one does not skip the next.
        Try
            ' The order is: reset session data, set the original file, load settings, read the
            ' drawing tag in packed mode, then delete the current data. It runs only after a
            ' drawing change.
            If finishDoc Then
                AJEBCSDDataStorage.ResetSessionData()
                AJEBCSDDataStorage.setCurrentOriginalFile() 'Reset Original Path and Project
                AJEBCSDDataStorage.loadSettings()
                AJEBCSDDataStorage.getTagDrawing(AJEBCSDDataStorage.packedMode) 'so we can set the CSDCurrentModev2012 property (packed or partial or whatever
                AJEBCSDDataStorage.deleteCurrentData()
            End If

        Catch ex As Exception
            zdat.ignoreAlignmentModifyEvent = False
        End Try

        Try
            ' Runs on every activation that gets this far, but loads the translations only once.
            loadTranslationSystem()
        Catch ex As Exception

        End Try

        Try
            If Not roads Is Nothing Then roads.BELVETECInitCogoPoints()
        Catch ex As Exception
            zdat.ignoreAlignmentModifyEvent = False
        End Try

        Try
            If Not roads Is Nothing Then

                Dim ForceLabelsToAlignment As Boolean = False
                ' A new data path resets the drawing scale, text scale, grip-editable alignments
                ' and extra display toggles before any toolspace is launched.
                If roads.isNewDataPath Then
                    ForceLabelsToAlignment = True
                    roads.setBELVETECDrawingScale(0.0)
                    roads.setAutoTextScaleSettings()
                    roads.updateGripEditableAlignmentsInProject()
                    roads.initBELVETECExtraToggleDisplay()
                End If

                ' A known drawing whose project changed gets its overrules and all four workspaces
                ' or toolspaces relaunched. A newly added drawing gets only the two toolspaces
                ' below.
                If finishDoc And Not isDocumentNewlyAdded Then
                    roads.BELVETECInitOverrules(True, False, False, False, False)
                    roads.BELVETECLaunchCorridorEZWorkspace(False, False)
                    roads.BELVETECLaunchStringerTopoToolspace(True, False)
                    roads.BELVETECLaunchCSDToolspace(True, False)
                End If

                If isDocumentNewlyAdded And Not myARDRunState = "" Then
                    roads.BELVETECLaunchCSDToolspace(True, False)
                    roads.BELVETECLaunchStringerTopoToolspace(True, False)
                End If
            End If
        Catch ex As Exception
        End Try

        zdat.ignoreAlignmentModifyEvent = False
    End Sub

    ''' <summary>
    ''' Loads translations once per session from the Language folder under commonFolder. Nothing
    ''' loads until zdat.filePaths exists, and a failure clears the loaded flag so the next
    ''' activation retries.
    ''' </summary>
    Private Sub loadTranslationSystem()
        Try
            If Not belvetecTransLoaded And Not (zdat Is Nothing) Then
                If Not zdat.filePaths Is Nothing Then
                    belvetecTrans.load(zdat.filePaths.commonFolder & "Language", True)
                    belvetecTransLoaded = True
                End If
            End If
        Catch ex As Exception
            belvetecTransLoaded = False
        End Try
    End Sub

    ''' <summary>
    ''' With the default empty name, only the MDI active document's name is tested. The substring
    ''' test is case-sensitive, and any failure, such as having no active document, returns False.
    ''' </summary>
    Public Shared Function IsDWGFromPublishCommand(Optional ByVal docName As String = "") As Boolean
        If docName.Contains("AcPublish") Then
            Return True
        Else
            Try
                Dim doc As Bricscad.ApplicationServices.Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
                If doc.Name.Contains("AcPublish") Then
                    Return True
                End If
                Return False
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Clears the guard flag for every destroyed drawing, but runs the cleanup only for drawings
    ''' that have a controller.
    ''' </summary>
    Private Sub DocumentToBeDestroyed(sender As Object, e As Bricscad.ApplicationServices.DocumentCollectionEventArgs)
        zdat.ignoreAlignmentModifyEvent = False
        If _Controllers.ContainsKey(e.Document) Then
            Try
                ' No drawing name is held until a project drawing has been activated.
                If zdat.drawingName IsNot Nothing Then zdat.drawingName.clearDrawingName()
                roads.cleanupFloatingWindows() ' to close all the manager floating window
                AJEBCSDDataStorage.deleteTempDWGOpenFile()
                ' Under text comparison any casing of "Drawing1.dwg" matches, and that drawing
                ' keeps its toolspaces and data path.
                If e.Document.Name = "Drawing1.dwg" Then
                    ' no ClearToolspaces
                Else
                    roads.ClearToolspaces() ' to cleanup ardToolspaceManager nicely
                    currentDataPath = ""
                End If
                ' Destroy runs before the entry is removed. If any earlier step throws, both are
                ' skipped and the controller stays in the map.
                _Controllers.Item(e.Document).Destroy()

                _Controllers.Remove(e.Document)
            Catch ex As Exception
            End Try
        End If
    End Sub


#Region "Registering and Unregistering the application"

    ''' <summary>
    ''' Adds an entry named after the assembly under the product's Applications key in the current
    ''' user's registry, holding a description, load flags, the DLL path and a managed marker.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("RegisterMe")>
    Public Sub RegisterMe()
        ' The root key is opened read-only, and only Applications is opened writable, because that
        ' is where the new subkey is created.
        Dim keyRoot As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Teigha.DatabaseServices.HostApplicationServices.Current.RegistryProductRootKey)
        Dim keyApplications As Microsoft.Win32.RegistryKey = keyRoot.OpenSubKey("Applications", True)

        Dim AppName As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name

        Dim keyNames As String() = keyApplications.GetSubKeyNames()

        ' Registry key names ignore case, so a name that differs only in case is the same entry.
        For Each keyName As String In keyNames
            'check if the application is already registered
            If keyName.Equals(AppName, StringComparison.OrdinalIgnoreCase) Then
                ' An existing entry is left untouched, so its LOADER value keeps the path that was
                ' written when it was first registered.
                keyApplications.Close()
                keyRoot.Close()
                Exit Sub
            End If
        Next

        Dim pluginDllName As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        Dim pluginDescription As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().FullName
        Dim key As Microsoft.Win32.RegistryKey = keyApplications.CreateSubKey(AppName)
        key.SetValue("DESCRIPTION", pluginDescription, Microsoft.Win32.RegistryValueKind.String)
        key.SetValue("LOADCTRLS", 14, Microsoft.Win32.RegistryValueKind.DWord)
        key.SetValue("LOADER", pluginDllName, Microsoft.Win32.RegistryValueKind.String)
        key.SetValue("MANAGED", 1, Microsoft.Win32.RegistryValueKind.DWord)
        key.Close()
        keyApplications.Close()
        keyRoot.Close()
    End Sub

    ''' <summary>
    ''' Deletes this assembly's entry from the same Applications key that RegisterMe writes to.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("UnregisterMe")>
    Public Sub UnregisterMe()
        Dim keyRoot As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Teigha.DatabaseServices.HostApplicationServices.Current.RegistryProductRootKey)
        Dim keyApplications As Microsoft.Win32.RegistryKey = keyRoot.OpenSubKey("Applications", True)

        Dim AppName As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name

        Dim keyNames As String() = keyApplications.GetSubKeyNames()

        ' Every subkey whose name matches the assembly name, ignoring case, is deleted with its
        ' whole tree.
        For Each keyName As String In keyNames
            'check if the application is registered
            If keyName.Equals(AppName, StringComparison.OrdinalIgnoreCase) Then
                ' The tree is deleted by AppName rather than by the matched keyName. Because
                ' registry lookups ignore case, both name the same key.
                keyApplications.DeleteSubKeyTree(AppName)
            End If
        Next

        keyApplications.Close()
    End Sub

#End Region 'Registering and Unregistering the application

End Class
