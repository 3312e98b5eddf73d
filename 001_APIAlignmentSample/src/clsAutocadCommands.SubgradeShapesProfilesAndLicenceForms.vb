' Registers BricsCAD command-line commands for the roads, drains and licensing parts of the
' program. Most commands run the same guard sequence: startUpChecks, then checkCommand, then
' setPipeReference or setRoadReference, and then hand the work to the shared roads or drains
' object. The roads-based commands show a message only for ArgumentOutOfRangeException and just
' log other exceptions. A few commands do their own work instead: registering four application
' names, building a closed polyline from a coordinate text file, offsetting a picked polyline,
' opening the licence manager through a session created on first use, and creating a viewport from
' fixed values.
Option Compare Text

Imports Bricscad.ApplicationServices
Imports Bricscad.EditorInput
Imports Bricscad.Geometry
Imports BricscadApp
Imports BricscadDb
Imports System.Windows.Forms

Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Colors
Imports Teigha.Geometry

Imports ardLibraries
Imports ardLibraries.clsACW
Imports clsCommonRoutines

Partial Public Class clsAutocadCommands


    ' **************************************************************************
    '                          EDIT DRAWING
    ' **************************************************************************
    <CommandMethod("arduv7CloseEditor")> _
    Public Sub arduv7CloseEditor()
        ' The command stops silently when startUpChecks returns False. The result object is passed
        ' in but not read again here, and the "|CRP" string is the argument that varies between
        ' commands.
        Dim result As New startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then
            Exit Sub
        End If

        ' A True return from checkCommand ends the command before any reference is set or any work
        ' is delegated.
        If checkCommand("arduv7CloseEditor") Then Exit Sub


        Try
            ' setPipeReference runs inside the Try and before the delegated call, so any state it
            ' prepares exists before roads is used, and its exceptions reach the same handlers.
            setPipeReference()


            ' The whole task is delegated to roads; Nothing is passed as its only argument.
            roads.arduv7CloseEditor(Nothing)


        Catch exArg As ArgumentOutOfRangeException
            ' This Catch must stay above the general Exception Catch. VB uses the first matching
            ' Catch, so a reversed order would make this message unreachable.
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(exArg)
        Catch ex As Exception
            ' Any other failure is only logged, and the user gets no message box.
            debugPrintException(ex)
        End Try
    End Sub
    ' **************************************************************************

#Region "AlignmentModule"

#Region "FlickerFinishes"
    ' ***************************************************************
    '                 Listing of all 3d polylines + user edits

    ' ***************************************************************
    <CommandMethod("arduv7SubGradeListing")> _
    Public Sub arduv7SubGradeListing()
        Dim result As New startUpResult
        ' Same guard sequence as arduv7CloseEditor, with the same "|CRP" startup string.
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then
            Exit Sub
        End If

        If checkCommand("arduv7SubGradeListing") Then Exit Sub


        Try
            setPipeReference()


            roads.arduv7SubGradeListing(Nothing)


        Catch exArg As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(exArg)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7SubGradePolyShapes")> _
    Public Sub arduv7SubGradePolyShapes()
        Dim result As New startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then
            Exit Sub
        End If

        If checkCommand("arduv7SubGradePolyShapes") Then Exit Sub


        Try
            setPipeReference()


            ' This call goes to roads.arduv7subgradepolyshapes, a different member from the one
            ' called in arduv7SubGradeSolids below.
            roads.arduv7subgradepolyshapes(Nothing)


        Catch exArg As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(exArg)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7SubGradeSolids")> _
    Public Sub arduv7SubGradeSolids()
        Dim result As New startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then
            Exit Sub
        End If

        If checkCommand("arduv7SubGradeSolids") Then Exit Sub


        Try
            setPipeReference()


            roads.arduv7SubGradeSolids(Nothing)


        Catch exArg As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(exArg)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7SubGradeLayerPolys")> _
    Public Sub arduv7SubGradeLayerPolys()
        Dim result As New startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then
            Exit Sub
        End If

        If checkCommand("arduv7SubGradeLayerPolys") Then Exit Sub


        Try
            setPipeReference()


            roads.arduv7SubGradeLayerPolys(Nothing)


        Catch exArg As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(exArg)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    ' ***************************************************************

    <CommandMethod("arduv7InsertChainage")> _
    Public Sub arduv7InsertChainage()
        Dim result As New startUpResult
        ' Unlike the neighbouring commands, this one passes "|CRPS" to startUpChecks.
        If startUpChecks(False, False, False, True, result, "|CRPS") = False Then
            Exit Sub
        End If

        If checkCommand("arduv7InsertChainage") Then Exit Sub

        Try
            setPipeReference()
            roads.arduv7insertChainage(Nothing)



        Catch exArg As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(exArg)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub


    <CommandMethod("arduv7c3dpoints")> _
    Public Sub arduv7c3dpoints()
        Dim result As New startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then
            Exit Sub
        End If

        If checkCommand("arduv7c3dpoints") Then Exit Sub

        Try
            setPipeReference()
            roads.arduv7c3dpoints(Nothing)


        Catch exArg As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(exArg)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub


    '    '*****************************************

    <CommandMethod("arduv7DrapedProfiles")> _
       Public Sub arduv7DrapedProfiles()

        Dim result As New startUpResult
        ' The draped profile commands pass "|CRPZS", the longest startup string in this file.
        If startUpChecks(False, False, False, True, result, "|CRPZS") = False Then
            Exit Sub
        End If

        If checkCommand("arduv7DrapedProfiles") Then Exit Sub


        Try
            setPipeReference()


            roads.arduv7DrapedProfiles(Nothing)


        Catch exArg As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(exArg)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    '    '*****************************************


    <CommandMethod("arduv7DrapedProfilesUpdate")> _
       Public Sub arduv7DrapedProfilesUpdate()

        Dim result As New startUpResult
        If startUpChecks(False, False, False, True, result, "|CRPZS") = False Then
            Exit Sub
        End If

        If checkCommand("arduv7DrapedProfilesUpdate") Then Exit Sub


        Try
            setPipeReference()


            ' Shares its startup string and guard order with arduv7DrapedProfiles and differs only
            ' in the roads member it calls.
            roads.arduv7DrapedProfilesUpdate(Nothing)


        Catch exArg As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(exArg)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    '    '*****************************************

    <CommandMethod("arduv7AssignProfileToLayout")> _
    Public Sub arduv7AssignProfileToLayout()
        Dim result As New startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then
            Exit Sub
        End If

        If checkCommand("arduv7AssignProfileToLayout") Then Exit Sub


        Try
            setPipeReference()


            roads.arduv7AssignProfileToLayout(Nothing)


        Catch exArg As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(exArg)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub


    <CommandMethod("arduv7RenameLayout")> _
    Public Sub arduv7RenameLayout()
        Dim result As New startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then
            Exit Sub
        End If

        If checkCommand("arduv7RenameLayout") Then Exit Sub


        Try
            setPipeReference()


            roads.arduv7RenameLayout(Nothing)


        Catch exArg As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(exArg)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub


    ' ***************************************************************
    <CommandMethod("arduv7ExportSurfaceXML")> _
    Public Sub arduv7ExportSurfaceXML()
        Dim result As New startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then
            Exit Sub
        End If

        If checkCommand("arduv7ExportSurfaceXML") Then Exit Sub


        Try
            setPipeReference()


            ' This roads call takes no argument, unlike the other roads calls here, which pass
            ' Nothing.
            roads.arduv7ExportSurfaceXML()


        Catch exArg As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(exArg)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    ' ***************************************************************

    <CommandMethod("arduv7AddAppName")> _
     Public Sub arduv7AddAppName()

        ' Each registration has its own Try, so a failure on one name still lets the remaining
        ' names be attempted. The message states which name failed.
        Try
            addAppName("_A_O_R_")
        Catch ex As Exception
            MsgBox("Autocad error in this drawing. Unable to register _A_O_R_")

        End Try

        Try
            addAppName("_A_A")
        Catch ex As Exception
            MsgBox("Autocad error in this drawing. Unable to register _A_A")

        End Try

        Try
            addAppName("_D_D")
        Catch ex As Exception
            MsgBox("Autocad error in this drawing. Unable to register _D_D")

        End Try

        Try
            addAppName("_X_X")
        Catch ex As Exception
            MsgBox("Autocad error in this drawing. Unable to register _X_X")

        End Try

    End Sub

    <CommandMethod("arduv7addpoly")> _
    Public Sub arduv7addpoly()
        ' Reads a fixed path. Each non-blank line is split on commas, and Val reads the first two
        ' fields as x and y, so the line "12.5,30" adds the point (12.5, 30).
        Dim sData() As String = System.IO.File.ReadAllLines("D:\ARD Data\OffsetPoly.txt")

        Dim myObject As New clsMyObjectCollection
        ' The collection is flagged for polylines and then receives the single polyline built
        ' below.
        myObject.updatePolyLines = True

        Dim myPoly As New clsAutocadPolyLine
        myPoly.isClosed = True

        For Each s As String In sData
            If Not Trim(s) = "" Then
                Dim sFormat As String() = Split(s, ",", , vbTextCompare)
                myPoly.addNextPoint(Val(sFormat(0)), Val(sFormat(1)))
            End If
        Next

        ' forceclose is called after every point has been added, in addition to setting isClosed
        ' before the loop.
        myPoly.forceclose()
        myObject.polylines.Add(myPoly)

        ' The polyline is queued in the cache on layer "XCXCX" with lineweight 000. SetUpdateFlag
        ' and updateDrawing must come after this call so the queued entity gets drawn.
        zdat.myCache.addEntities("XCXCX", False, LineWeight.LineWeight000, myObject)

        SetUpdateFlag()
        updateDrawing()
    End Sub
    <CommandMethod("arduv7offsetpoly")> _
    Public Sub arduv7offsetpoly()
        ' The command ends at once if no polyline is picked or pre-selected.
        Dim acadPL As AcadLWPolyline = getPickFirstPolyline("Select Polyline to use")
        If acadPL Is Nothing Then Exit Sub

        Dim objPL As AcadLWPolyline
        Dim subPL As AcadLWPolyline
        Dim objCollection As Object

        Dim layerName As String = ""
        Try
            ' objPL is a working polyline built from the pick. layerName starts empty here and is
            ' later given to the kept polyline and to every offset result.
            objPL = fixpolyloops(acadPL, layerName)
        Catch ex As Exception
            MsgBox("Autocad error. Unable to create offset polyline", , "Civil Site Design")
            Exit Sub
        End Try



        ' The drawing is updated before the dialog opens, so the working polyline is in the
        ' drawing while the user chooses options.
        SetUpdateFlag()
        updateDrawing()
        ' isObjTemp decides whether objPL is deleted at the end. It stays True when the dialog is
        ' cancelled, so a cancelled run leaves no working polyline.
        Dim isObjTemp As Boolean = True

        Dim fpol As New frmOffsetPolySelections
        If ((Bricscad.ApplicationServices.Application.ShowModalDialog(fpol) = DialogResult.OK)) Then
            Dim offsetDistance As Double = Val(fpol.txtDOffset.Text)
            ' An offset below 0.0001 in size counts as zero. The working polyline itself then
            ' becomes the result on layerName and is not deleted.
            If Math.Abs(offsetDistance) < 0.0001 Then
                isObjTemp = False
                objPL.Layer = layerName
            Else
                Dim aGeometry As New List(Of clsPolyGeometryIP)
                polyToCoords(objPL, aGeometry, 0.8, 0.00001)

                ' The vertices from polyToCoords are copied into clsPoly only so that the sign of
                ' its Area can be read.
                Dim objPoly As New clsPoly

                For Each ticP As clsPolyGeometryIP In aGeometry
                    objPoly.AddPoints(ticP.x, ticP.y, 0, "")
                Next

                Dim AreaX As Double

                ' The sign of the area reflects the polyline's winding. AreaX turns the user's
                ' distance into a signed Offset argument. For example, a distance of 2 with a
                ' negative area gives Offset(-2) for inside and Offset(2) for outside.
                If objPoly.Area > 0 Then
                    AreaX = 1
                Else
                    AreaX = -1
                End If

                Dim isInside As Boolean = False
                Dim isOutside As Boolean = False

                ' The Both option sets both flags, so two separate sets of offset polylines are
                ' created.
                If fpol.optInside.Checked Then isInside = True
                If fpol.optOutside.Checked Then isOutside = True
                If fpol.optBoth.Checked Then
                    isInside = True
                    isOutside = True
                End If

                If isInside Then
                    Try
                        ' If Offset throws, the working polyline is deleted and the command ends.
                        ' With Both selected, any inside offsets already created are kept when the
                        ' outside offset fails.
                        objCollection = objPL.Offset(AreaX * offsetDistance)
                    Catch ex As Exception
                        MsgBox(GETTEXT(-9999, "Error. Offset is too large ") & fpol.txtDOffset.Text, vbOKOnly, "Civil Site Design")
                        objPL.Delete()
                        Exit Sub
                    End Try
                    ' Offset can return several polylines for one distance, so every element up to
                    ' UBound is moved to layerName.
                    For i As Integer = 0 To UBound(objCollection)
                        subPL = objCollection(i)
                        subPL.Layer = layerName
                    Next
                End If

                If isOutside Then
                    Try
                        ' The outside direction is the negated inside distance, so a given
                        ' distance gives opposite offsets for the two options.
                        objCollection = objPL.Offset(-AreaX * offsetDistance)
                    Catch ex As Exception
                        MsgBox(GETTEXT(-9999, "Error. Offset is too large ") & fpol.txtDOffset.Text, vbOKOnly, "Civil Site Design")
                        objPL.Delete()
                        Exit Sub
                    End Try
                    For i As Integer = 0 To UBound(objCollection)
                        subPL = objCollection(i)
                        subPL.Layer = layerName
                    Next
                End If
            End If
        End If

        If isObjTemp Then
            ' The working polyline is deleted unless the zero-offset case kept it as the result.
            objPL.Delete()
        End If
    End Sub


    '    '****************************************************

    <CommandMethod("arduV7ZoomPitForm")> _
    Public Sub arduV7ZoomPitForm()

        Dim result As New startUpResult
        ' The drains commands call setRoadReference, not setPipeReference. They have no Try block,
        ' so exceptions raised by drains are not caught here.
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then
            Exit Sub
        End If

        If checkCommand("arduV7ZoomPitForm") Then Exit Sub

        setRoadReference()


        drains.arduV7ZoomPitForm()


    End Sub

    '    '****************************************************
    '

    <CommandMethod("arduV7WaterLevelReport")> _
    Public Sub arduV7WaterLevelReport()


        Dim result As New startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then
            Exit Sub
        End If

        If checkCommand("arduV7WaterLevelReport") Then Exit Sub

        setRoadReference()

        ' Same guard sequence as arduV7ZoomPitForm before the work is delegated to drains.
        drains.arduV7WaterLevelReport()

    End Sub

    '    '****************************************************
    '

    <CommandMethod("arduV7SetSumpLevels")> _
    Public Sub arduV7SetSumpLevels()


        Dim result As New startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then
            Exit Sub
        End If

        If checkCommand("arduV7SetSumpLevels") Then Exit Sub

        setRoadReference()

        ' Calls drains.arduv7SetSumpLevels after the road reference is set.
        drains.arduv7SetSumpLevels()

    End Sub
    <CommandMethod("arduV7LicenseType")> _
       Public Sub arduV7LicenseType()

        ' The licensing session is created on first use and kept in the shared CSALicensingManager
        ' field, so later calls reuse the same session.
        If CSALicensingManager.CSALicenseSession Is Nothing Then
            CSALicensingManager.CSALicenseSession = _
               New CSALicensing.Models.CSALicensingSession(CSALicensing.CSALicensingEnums.CSAProductName.ARDDRAINS, CSALicensingManager.MajorVersion, CSALicensingManager.MinorVersion)
        End If
        ' The manager is shown whether the session was just created or already existed.
        CSALicensingManager.CSALicenseSession.ShowLicenseManager(True)
    End Sub
    <CommandMethod("arduAJEBShowLicenseManager")> _
           Public Sub arduAJEBShowLicenseManager()

        ' Uses the same lazy creation as arduV7LicenseType, so whichever command runs first
        ' creates the shared session.
        If CSALicensingManager.CSALicenseSession Is Nothing Then
            CSALicensingManager.CSALicenseSession = _
               New CSALicensing.Models.CSALicensingSession(CSALicensing.CSALicensingEnums.CSAProductName.ARDDRAINS, CSALicensingManager.MajorVersion, CSALicensingManager.MinorVersion)
        End If
        CSALicensingManager.CSALicenseSession.ShowLicenseManager(True)
    End Sub
    <CommandMethod("arduV7Testing")> _
Public Sub arduV7Testing()
        ' Replaces iniHandler and zdat.filePaths with new instances before showing the form,
        ' discarding any existing ones without running startUpChecks.
        iniHandler = New clsINI
        zdat.filePaths = New clsDirectories

        Dim sForm As New frmTestStuff
        Bricscad.ApplicationServices.Application.ShowModalDialog(sForm)

    End Sub


    ' **************************************************************************
    '                          LEVEL FLICKER
    ' **************************************************************************
    <CommandMethod("arduV7Flicker")> _
        Public Sub arduV7Flicker()

        ' Same guard and exception handling as the subgrade commands, with the work delegated to
        ' roads.flicker.
        Dim result As New startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then
            Exit Sub
        End If

        If checkCommand("arduV7Flicker") Then Exit Sub

        Try
            setPipeReference()
            roads.flicker()
        Catch exArg As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(exArg)
        Catch ex As Exception
            debugPrintException(ex)
        End Try


    End Sub



    ' **************************************************************************

#End Region

#End Region

    <CommandMethod("arduV7Viewport")> _
    Public Sub arduV7Viewport()

        ' The command only calls viewport, so viewport can also be used from code without going
        ' through the command.
        viewport()

    End Sub

    Public Sub viewport()
        ' Every property is hard-coded, so each run builds the same viewport with the same size,
        ' twist, scale and model centre.
        Dim vp As New clsARDViewport
        With vp
            .USERmultiOffsetCornerx = 200
            .USERmultiOffsetCornerY = 200
            .HeightDrawingUnits = 200
            .WidthDrawingUnits = 200
            .TwistAngle = 3

            .scaleP = 1

            .drawingXModelMiddle = 28014
            .drawingYModelMiddle = 93284

        End With

        ' createViewport receives the configured object together with fixed extra arguments.
        createViewport(vp, 50, 50, "ABCD")
    End Sub
End Class
