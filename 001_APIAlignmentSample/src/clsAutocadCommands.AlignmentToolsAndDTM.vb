' Defines the commands for alignment, sight distance, design review, intersection check,
' annotation, explode, macro and DTM (surface) tools, and each one hands its work to a matching
' method on roads. Most commands follow one pattern: startUpChecks is called with four flags and a
' letter string, and the command returns if that fails; it then returns if checkCommand reports
' True for its own name; otherwise setPipeReference and the roads call run inside a Try.
' ArgumentOutOfRangeException shows an "Initialisation Error" box before it is logged, and any
' other exception is only logged. clsACW.ontop then runs unless the command left early. The DTM
' commands also pick a surface name, either from the USERS4 drawing variable or from a
' LastSurface.txt file in the data folder.
Option Compare Text
Imports System.IO
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports ardLibraries

Imports BricscadDb = Bricscad.DatabaseServices
Imports BricscadEd = Bricscad.EditorInput

Partial Public Class clsAutocadCommands
    ''' <summary>
    ''' Toggles surfaces through roads. It passes the fourth startUpChecks flag as True with the
    ''' letter string "|CRPSZ", the same combination used by the explode, createDTM and import
    ''' commands.
    ''' </summary>
    <CommandMethod("arduV7SUrfaceOnOff")>
    Public Sub arduV7SUrfaceOnOff()
        Dim startUpCheck As startUpResult
        ' A False result from startUpChecks ends the command before checkCommand, setPipeReference
        ' or roads is reached.
        If (startUpChecks(False, False, False, True, startUpCheck, "|CRPSZ") = False) Then Return
        ' A True result from checkCommand for this command name stops the command here, so no
        ' roads method runs and clsACW.ontop is not called.
        If checkCommand("arduV7SUrfaceOnOff") = True Then
            Return
        End If
        Try
            ' setPipeReference sits inside the Try, so an exception it raises goes to the same
            ' handlers as the roads call.
            setPipeReference()
            roads.arduV7SUrfaceOnOff()
        Catch ex As ArgumentOutOfRangeException

            ' Only ArgumentOutOfRangeException gets a user-visible message box. The general
            ' handler below logs silently, so the user sees nothing for other failures.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ' Both handlers swallow the exception, so ontop runs after a successful call and after a
        ' caught failure alike.
        Call clsACW.ontop()
    End Sub
    ''' <summary>
    ''' Unlike the other commands, this one has no startUpChecks or checkCommand guard, so it calls
    ''' roads.seeifthisworks every time it is invoked.
    ''' </summary>
    <CommandMethod("seeIfThisWorks")>
    Public Sub seeIfThisWorks()
        Try
            setPipeReference()
            roads.seeifthisworks()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()

    End Sub
    <CommandMethod("arduV7AlignmentTrim")>
    Public Sub arduV7AlignmentTrim()
        Dim startUpCheck As startUpResult
        ' This uses the same flags as the surface toggle, but the letter string "|CRPS" omits the
        ' trailing Z.
        If (startUpChecks(False, False, False, True, startUpCheck, "|CRPS") = False) Then Return
        If checkCommand("arduV7AlignmentTrim") = True Then
            Return
        End If
        Try
            setPipeReference()
            roads.arduV7AlignmentTrim()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7AlignmentCopy")>
    Public Sub arduV7AlignmentCopy()
        ' startUpCheck starts at success here. The commands that pass the fourth flag as True
        ' leave it at its default value instead.
        Dim startUpCheck As startUpResult = startUpResult.success
        If (startUpChecks(False, True, False, False, startUpCheck, "|CPR") = False) Then Return
        If checkCommand("arduV7AlignmentCopy") = True Then
            Return
        End If
        Try
            setPipeReference()
            roads.arduV7AlignmentCopy()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7SightDIstance")>
    Public Sub arduV7SightDIstance()
        Dim startUpCheck As startUpResult = startUpResult.success
        ' Sight distance, design review, intersection check, macros and DTM file reading all pass
        ' the first two flags as True.
        If (startUpChecks(True, True, False, False, startUpCheck, "|CPR") = False) Then Return
        If checkCommand("arduV7SightDIstance") = True Then
            Return
        End If
        Try
            setPipeReference()
            roads.arduv7SightDistance()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7DesignReview")>
    Public Sub arduV7DesignReview()
        Dim startUpCheck As startUpResult = startUpResult.success
        If (startUpChecks(True, True, False, False, startUpCheck, "|CPR") = False) Then Return
        If checkCommand("arduV7DesignReview") = True Then
            Return
        End If
        Try
            setPipeReference()
            roads.arduv7DesignReview()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7IntersectionCheck")>
    Public Sub arduV7IntersectionCheck()
        Dim startUpCheck As startUpResult = startUpResult.success
        If (startUpChecks(True, True, False, False, startUpCheck, "|CPR") = False) Then Return
        If checkCommand("arduV7IntersectionCheck") = True Then
            Return
        End If
        Try
            setPipeReference()
            roads.arduV7IntersectionCheck()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7TestPolyRead")>
    Public Sub arduV7TestPolyRead()
        Dim startUpCheck As startUpResult = startUpResult.success
        If (startUpChecks(False, True, False, False, startUpCheck, "|CPR") = False) Then Return
        If checkCommand("arduV7TestPolyRead") = True Then
            Return
        End If
        Try
            setPipeReference()
            ' The command runs roads.arduV7TestPolyRead with the same guards as the copy and find
            ' commands: second flag True and "|CPR".
            roads.arduV7TestPolyRead()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7AlAnnoByLabelStyleLOCAL")>
    Public Sub arduV7AlAnnoByLabelStyleLOCAL()
        Dim startUpCheck As startUpResult = startUpResult.success
        If (startUpChecks(False, True, False, False, startUpCheck, "|CPR") = False) Then Return
        If checkCommand("arduV7AlAnnoByLabelStyleLOCAL") = True Then
            Return
        End If
        Try
            setPipeReference()
            ' The LOCAL and GLOBAL annotation commands are identical apart from the roads method
            ' they call.
            roads.arduV7AlAnnoByLabelStyleLOCAL()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7AlAnnoByLabelStyleGLOBAL")>
    Public Sub arduV7AlAnnoByLabelStyleGLOBAL()
        Dim startUpCheck As startUpResult = startUpResult.success
        If (startUpChecks(False, True, False, False, startUpCheck, "|CPR") = False) Then Return
        If checkCommand("arduV7AlAnnoByLabelStyleGLOBAL") = True Then
            Return
        End If
        Try
            setPipeReference()
            roads.arduV7AlAnnoByLabelStyleGLOBAL()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7AlignmentParallel")>
    Public Sub arduV7AlignmentParallel()
        Dim startUpCheck As startUpResult
        If (startUpChecks(False, False, False, True, startUpCheck, "|CRPS") = False) Then Return
        If checkCommand("arduV7AlignmentParallel") = True Then
            Return
        End If
        Try
            setPipeReference()
            roads.arduV7AlignmentParallel()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7ExplodeStringer")>
    Public Sub arduV7ExplodeStringer()
        Dim startUpCheck As startUpResult
        If (startUpChecks(False, False, False, True, startUpCheck, "|CRPSZ") = False) Then Return
        If checkCommand("arduV7ExplodeStringer") = True Then
            Return
        End If
        Try
            setPipeReference()
            ' This calls roads.arduV7ExplodeEntities, the same target as the arduV7ExplodeEntities
            ' command, so both command names run one routine under identical guards.
            roads.arduV7ExplodeEntities()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7Macros")>
    Public Sub arduV7Macros()
        Dim startUpCheck As startUpResult = startUpResult.success
        If (startUpChecks(True, True, False, False, startUpCheck, "|CPR") = False) Then Return
        If checkCommand("arduV7Macros") = True Then
            Return
        End If
        Try
            setPipeReference()
            roads.arduV7Macros()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7ExplodeEntities")>
    Public Sub arduV7ExplodeEntities()
        Dim startUpCheck As startUpResult
        If (startUpChecks(False, False, False, True, startUpCheck, "|CRPSZ") = False) Then Return
        If checkCommand("arduV7ExplodeEntities") = True Then
            Return
        End If
        Try
            setPipeReference()
            roads.arduV7ExplodeEntities()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7AlignmentFind")>
    Public Sub arduV7AlignmentFind()
        Dim startUpCheck As startUpResult = startUpResult.success
        If (startUpChecks(False, True, False, False, startUpCheck, "|CPR") = False) Then Return
        If checkCommand("arduV7AlignmentFind") = True Then
            Return
        End If
        Try
            setPipeReference()
            roads.arduv7alignmentFind()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7createDTMStringer")>
    Public Sub arduV7createDTMStringer()
        Dim startUpCheck As startUpResult = startUpResult.success
        If (startUpChecks(False, False, True, False, startUpCheck, "|CPR") = False) Then Return
        If checkCommand("arduV7createDTMStringer") = True Then
            Return
        End If
        ' addAppNames is called here and again after the drawing block is created and USERS4 is
        ' read.
        addAppNames()
        Call clsACW.createARDDrawBlock()
        Dim acadDwg As BricscadApp.AcadDocument = clsACW.acadDwg
        Dim lsystem As String
        ' The USERS4 drawing variable holds the surface name handed to roads; its value is taken
        ' as a String.
        lsystem = acadDwg.GetVariable("USERS4")

        addAppNames()
        Dim zd As New clsARDDictionary
        ' The ARDRUN entry is written before the empty-name check, so it is stored even when the
        ' command exits without building anything.
        zd.addData("ARDRUN", "YES")
        ' With Option Compare Text, a blank or all-space USERS4 compares equal to "" after Trim.
        ' The command then exits without calling roads or clsACW.ontop.
        If Trim(lsystem) = "" Then
            Exit Sub
        End If
        Try
            setPipeReference()
            ' The second argument True distinguishes this call from arduV7createDTM, which passes
            ' False for its own surface choice.
            roads.arduV7createDTMP(lsystem, True)
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ' refreshModelViewer is outside the Try, so an exception from it is not caught by these
        ' handlers and ontop would not run.
        roads.refreshModelViewer()
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7GetStuff")>
    Public Sub arduV7GetStuff()
        Dim startUpCheck As startUpResult = startUpResult.success
        If (startUpChecks(False, False, True, False, startUpCheck, "|CPR") = False) Then Return
        If checkCommand("arduV7GetStuff") = True Then
            Return
        End If
        addAppNames()
        Call clsACW.createARDDrawBlock()
        Dim acadDwg As BricscadApp.AcadDocument = clsACW.acadDwg
        Dim lsystem As String
        lsystem = acadDwg.GetVariable("USERS4")

        addAppNames()
        Dim zd As New clsARDDictionary
        zd.addData("ARDRUN", "YES")
        If Trim(lsystem) = "" Then
            Exit Sub
        End If
        Try
            setPipeReference()
            roads.arduV7GetStuff(lsystem)
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7createDTM")>
    Public Sub arduV7createDTM()
        Dim startUpCheck As startUpResult
        If (startUpChecks(False, False, False, True, startUpCheck, "|CRPSZ") = False) Then Return
        If checkCommand("arduV7createDTM") = True Then
            Return
        End If
        addAppNames()
        Try
            setPipeReference()
            Dim lastsurface As String = ""


            ' The file path is built by appending "LastSurface.txt" to the data folder after
            ' pbFixed has processed the folder path.
            Dim filex As String = pbFixed(zdat.filePaths.datafolder) & "LastSurface.txt"

            If PBFileExists(filex) Then
                Dim contents1() As String

                ' ReadAllLines loads the whole file, but only the first line is used.
                contents1 = System.IO.File.ReadAllLines(filex)

                Try
                    ' On an empty file contents1(0) throws. The empty Catch swallows that, leaving
                    ' lastsurface as "".
                    lastsurface = contents1(0)
                Catch
                End Try
            End If

            ' findSurface returning 0 is treated as not found. For example, if the file names a
            ' surface that findSurface reports as 0, the name is cleared and the fallback below is
            ' used.
            Dim j As Integer = zdat.mysurface.findSurface(lastsurface)
            If j = 0 Then
                lastsurface = ""
            End If
            ' This one check covers three cases: a missing file, an empty or blank first line, and
            ' a name findSurface rejected.
            If Trim(lastsurface) = "" Then
                lastsurface = zdat.mysurface.returnlastSurface
            End If

            ' The final name, whether read from the file or taken from the fallback, is passed
            ' with False as the second argument.
            roads.arduV7createDTMP(lastsurface, False)
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7ReadDTMFile")>
    Public Sub arduV7ReadDTMFile()
        Dim startUpCheck As startUpResult = startUpResult.success
        If (startUpChecks(True, True, False, False, startUpCheck, "|CPR") = False) Then Return
        If checkCommand("arduV7ReadDTMFile") = True Then
            Return
        End If
        Try
            setPipeReference()
            roads.arduV7ReadDTMFileP()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub
    <CommandMethod("arduV7AlignmentsImport")>
    Public Sub arduV7AlignmentsImport()
        Dim startUpCheck As startUpResult
        If (startUpChecks(False, False, False, True, startUpCheck, "|CRPSZ") = False) Then Return
        If checkCommand("arduV7AlignmentsImport") = True Then
            Return
        End If
        Try
            setPipeReference()
            roads.arduV7AlignmentsImportP()
        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        Call clsACW.ontop()
    End Sub

End Class
