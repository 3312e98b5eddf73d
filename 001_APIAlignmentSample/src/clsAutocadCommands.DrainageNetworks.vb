' Registers the drainage and sewer network commands with the CAD host through Teigha CommandMethod
' attributes, one thin public wrapper per command, and hands the real work to the shared
' Module1.drains object. Each wrapper runs the same sequence: call Module1.startUpChecks and stop
' if it returns False, pass its own registered command name to modStandardRoutines.checkCommand
' and stop if that returns True, call setRoadReference, then call the matching drains method.
' Several command pairs reach a single drains method and differ only in the argument they pass.
' Two network commands also call Module1.pipeCollectionGlobal.listPipes after their drains call.
Option Explicit On
Imports ardLibraries

Partial Public Class clsAutocadCommands


    ''' <summary>
    ''' The attribute string is the command the user types, not the method name. This wrapper is
    ''' named arduv7MenuUndo but runs as arduv7drainAddUndo, and that same string is passed to
    ''' checkCommand. Renaming the command means changing both places together.
    ''' </summary>
    <Global.Teigha.Runtime.CommandMethodAttribute("arduv7drainAddUndo")> _
    Public Sub arduv7MenuUndo()
        ' s starts as success and goes into startUpChecks with three flags and the code string.
        ' The wrapper never reads s again, so only the Boolean result of startUpChecks decides
        ' whether the command continues.
        Dim s As startUpResult = startUpResult.success

        ' The start-up gate comes first. If it fails, the command ends before it touches the road
        ' reference or the drains object.
        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        ' A True result from checkCommand ends the command. The string passed is always the name
        ' this wrapper is registered under, so keep it equal to the attribute text above.
        If modStandardRoutines.checkCommand("arduv7drainAddUndo") Then Exit Sub

        ' setRoadReference runs only after both gates pass, and always before the drains call.
        ' Whatever it sets up is therefore in place when the drains routine starts.
        Call setRoadReference()

        ' The wrapper adds nothing beyond the gating above. Undo behaviour lives entirely in
        ' drains, and any result is not returned here.
        Call Module1.drains.arduv7MenuUndo()

    End Sub

    ''' <summary>
    ''' Same gate-then-delegate sequence as the undo command. From here on, each command name
    ''' matches its method name.
    ''' </summary>
    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7drainRedoData")> _
    Public Sub arduV7drainRedoData()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7drainRedoData") Then Exit Sub

        Call setRoadReference()

        ' Redo data, undo data and the menu undo command above call three separate drains methods.
        ' Changing one does not change the others.
        Call Module1.drains.arduV7drainRedoData()

    End Sub


    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7drainUNDOData")> _
    Public Sub arduV7drainUNDOData()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7drainUNDOData") Then Exit Sub

        Call setRoadReference()

        ' Nothing is checked after the drains call, so a failure inside it is not reported by this
        ' wrapper.
        Call Module1.drains.arduV7drainUNDOData()


    End Sub

    ''' <summary>
    ''' Pipe drawing is the one wrapper whose start-up request differs from the rest of the class.
    ''' </summary>
    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7DRAINdrawPipes")> _
    Public Sub arduV7DRAINdrawPipes()
        Dim s As startUpResult

        ' This call passes the flags False, False, False, True and the code string |CRPS, while
        ' every other wrapper passes True, True, False, False and |CPR. Edit this line on its own
        ' when the pipe-drawing start-up needs change; copying the common pattern here would
        ' change what it checks.
        If Not Module1.startUpChecks(False, False, False, True, s, "|CRPS") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7DRAINdrawPipes") Then Exit Sub

        Call setRoadReference()

        ' No arguments are passed, so every choice about which pipes are drawn is made inside
        ' drains.
        Call Module1.drains.arduV7DRAINdrawPipes()

    End Sub


    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7drainCreateRandomPits")> _
    Public Sub arduV7drainCreateRandomPits()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7drainCreateRandomPits") Then Exit Sub

        Call setRoadReference()

        ' Pit creation happens entirely inside drains; the wrapper supplies no counts, positions
        ' or layers.
        Call Module1.drains.arduV7drainCreateRandomPits()

    End Sub


    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7drainMovePit")> _
    Public Sub arduV7drainMovePit()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7drainMovePit") Then Exit Sub

        Call setRoadReference()

        ' The single-pit move goes to its own drains method; the multi-pit move further down uses
        ' a different one.
        Call Module1.drains.arduV7drainMovePit()

    End Sub

    ''' <summary>
    ''' The Session flag registers this command to run in the application context rather than in a
    ''' single document's command context. It is the only command in this class registered with a
    ''' flag.
    ''' </summary>
    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7drainPlotting", (Global.Teigha.Runtime.CommandFlags.Session))> _
     Public Sub arduV7drainPlotting()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7drainPlotting") Then Exit Sub

        Call setRoadReference()

        ' An empty string is passed as the only argument. How drains treats that empty value is
        ' decided inside arduV7drainPlotting.
        Call Module1.drains.arduV7drainPlotting("")

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduv7USFlows")> _
    Public Sub arduv7USFlows()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduv7USFlows") Then Exit Sub

        Call setRoadReference()

        ' Upstream flow work is delegated with no arguments. Like every wrapper here, it relies on
        ' setRoadReference having run just before.
        Call Module1.drains.arduv7USFlows()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7drainDeletePit")> _
    Public Sub arduV7drainDeletePit()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7drainDeletePit") Then Exit Sub

        Call setRoadReference()

        ' Deleting a pit, a pipe, a branch, or a pit while rejoining its pipes are four separate
        ' commands, each with its own drains method. The wrappers share no deletion logic.
        Call Module1.drains.arduV7drainDeletePit()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7sewerpiteditor")> _
    Public Sub arduV7sewerpiteditor()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7sewerpiteditor") Then Exit Sub

        Call setRoadReference()

        ' The pit editor and its GLOBAL twin call the same drains method and differ only in this
        ' Boolean: False here, True in the next command.
        Call Module1.drains.arduV7sewerpiteditor(False)

    End Sub


    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7sewerpiteditorGLOBAL")> _
   Public Sub arduV7sewerpiteditorGLOBAL()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7sewerpiteditorGLOBAL") Then Exit Sub

        Call setRoadReference()

        ' Passing True is the only difference from arduV7sewerpiteditor. For example, typing
        ' arduV7sewerpiteditorGLOBAL runs the checks, then
        ' checkCommand("arduV7sewerpiteditorGLOBAL"), then setRoadReference, and ends in
        ' drains.arduV7sewerpiteditor(True).
        Call Module1.drains.arduV7sewerpiteditor(True)

    End Sub


    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7drainDeletePIPE")> _
    Public Sub arduV7drainDeletePIPE()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7drainDeletePIPE") Then Exit Sub

        Call setRoadReference()
        ' Pipe deletion shares the common |CPR start-up request, unlike pipe drawing, which asks
        ' for |CRPS.
        Call Module1.drains.arduV7drainDeletePIPE()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7drainMovePits")> _
    Public Sub arduV7drainMovePits()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7drainMovePits") Then Exit Sub

        Call setRoadReference()
        ' Moving several pits calls a different drains method from arduV7drainMovePit, so a change
        ' to one move routine does not carry over to the other.
        Call Module1.drains.arduV7drainMovePits()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7drainDeleteBRANCH")> _
    Public Sub arduV7drainDeleteBRANCH()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7drainDeleteBRANCH") Then Exit Sub

        Call setRoadReference()
        ' Branch deletion is gated exactly like single-item deletion. Any extra confirmation
        ' belongs in drains, not in this wrapper.
        Call Module1.drains.arduV7drainDeleteBRANCH()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7drainDeletePitREJOINPipes")> _
   Public Sub arduV7drainDeletePitREJOINPipes()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7drainDeletePitREJOINPipes") Then Exit Sub

        Call setRoadReference()
        ' Deleting a pit and rejoining its pipes is its own drains routine, not plain pit deletion
        ' followed by a separate rejoin call.
        Call Module1.drains.arduV7drainDeletePitREJOINPipes()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7drainInsertPitOnPIPE")> _
  Public Sub arduV7drainInsertPitOnPIPE()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7drainInsertPitOnPIPE") Then Exit Sub

        Call setRoadReference()
        ' Inserting a pit on a pipe is handled inside drains; the wrapper passes neither the pipe
        ' nor the insertion point.
        Call Module1.drains.arduV7drainInsertPitOnPIPE()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7drainMovePIPE")> _
   Public Sub arduV7drainMovePIPE()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7drainMovePIPE") Then Exit Sub

        Call setRoadReference()
        ' Pipe moves use their own drains method, separate from the pit-move commands above.
        Call Module1.drains.arduV7drainMovePIPE()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7DrainageDefaultsMenu")> _
    Public Sub arduV7DrainageDefaultsMenu()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7DrainageDefaultsMenu") Then Exit Sub

        Call setRoadReference()

        ' The defaults menu and the GLOBAL defaults command call two different drains methods,
        ' unlike the pit-editor pair, which shares one method through a Boolean.
        Call Module1.drains.arduV7DrainageDefaultsMenu()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7DrainageDefaultsGLOBAL")> _
   Public Sub arduV7DrainageDefaultsGLOBAL()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7DrainageDefaultsGLOBAL") Then Exit Sub

        Call setRoadReference()

        ' No argument is passed; the GLOBAL variant is a separate routine in drains.
        Call Module1.drains.arduV7DrainageDefaultsGLOBAL()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7CreateHouseConnection")> _
      Public Sub arduV7CreateHouseConnection()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7CreateHouseConnection") Then Exit Sub

        Call setRoadReference()

        ' The string literal is the only difference between this command and
        ' arduV7CreateHouseConnectionDRAINAGE, which passes Pipe-House-Drainage to the same
        ' method. These are plain strings, so the compiler will not catch a misspelling.
        Call Module1.drains.arduV7CreateHouseConnection("Pipe-House")


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7CreateHouseConnectionDRAINAGE")> _
     Public Sub arduV7CreateHouseConnectionDRAINAGE()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7CreateHouseConnectionDRAINAGE") Then Exit Sub

        Call setRoadReference()

        ' Same method as arduV7CreateHouseConnection with the Pipe-House-Drainage string. The
        ' redo, redo-levels and offset-lots command pairs below use the same two literals.
        Call Module1.drains.arduV7CreateHouseConnection("Pipe-House-Drainage")


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7ReDoHouseConnection")> _
     Public Sub arduV7ReDoHouseConnection()

        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7ReDoHouseConnection") Then Exit Sub

        Call setRoadReference()

        ' The redo pair follows the creation pair: Pipe-House here, Pipe-House-Drainage in the
        ' DRAINAGE command, both sent to arduV7ReDoHouseConnection.
        Call Module1.drains.arduV7ReDoHouseConnection("Pipe-House")

    End Sub


    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7ReDoHouseConnectionDRAINAGE")> _
     Public Sub arduV7ReDoHouseConnectionDRAINAGE()

        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7ReDoHouseConnectionDRAINAGE") Then Exit Sub

        Call setRoadReference()

        ' Keep this literal identical to the one passed by arduV7CreateHouseConnectionDRAINAGE so
        ' both drainage commands hand drains the same string.
        Call Module1.drains.arduV7ReDoHouseConnection("Pipe-House-Drainage")

    End Sub


    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7ReDoHouseConnectionLEVELS")> _
    Public Sub arduV7ReDoHouseConnectionLEVELS()

        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7ReDoHouseConnectionLEVELS") Then Exit Sub

        Call setRoadReference()

        ' The levels pair reaches arduV7ReDoHouseConnectionLEVELS, a separate method from the
        ' plain redo, again split only by the Pipe-House string.
        Call Module1.drains.arduV7ReDoHouseConnectionLEVELS("Pipe-House")

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7ReDoHouseConnectionDRAINAGELEVELS")> _
    Public Sub arduV7ReDoHouseConnectionDRAINAGELEVELS()

        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7ReDoHouseConnectionDRAINAGELEVELS") Then Exit Sub

        Call setRoadReference()

        ' The Pipe-House-Drainage variant of the levels redo goes to the same drains method as the
        ' command above.
        Call Module1.drains.arduV7ReDoHouseConnectionLEVELS("Pipe-House-Drainage")

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7CreateServices")> _
    Public Sub arduV7CreateServices()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7CreateServices") Then Exit Sub

        Call setRoadReference()

        ' Creating services and creating services by layer call two separate drains methods;
        ' neither takes an argument from the wrapper.
        Call Module1.drains.arduV7CreateServices()

    End Sub
    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7CreateServicesByLayer")> _
    Public Sub arduV7CreateServicesByLayer()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7CreateServicesByLayer") Then Exit Sub

        Call setRoadReference()

        ' The by-layer variant is a distinct drains routine, not the plain services command with a
        ' layer parameter.
        Call Module1.drains.arduV7CreateServicesByLayer()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7CreateDrainPipes")> _
   Public Sub arduV7CreateDrainPipes()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7CreateDrainPipes") Then Exit Sub

        Call setRoadReference()

        ' Drain pipes and sewer pipes are created by two different drains methods, so each must be
        ' changed on its own.
        Call Module1.drains.arduV7CreateDrainPipes()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduv7FixHouseConType")> _
   Public Sub arduv7FixHouseConType()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduv7FixHouseConType") Then Exit Sub

        Call setRoadReference()

        ' The house-connection type fix runs with no argument, so it does not receive the
        ' Pipe-House strings the connection commands pass.
        Call Module1.drains.arduv7FixHouseConType()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7CreateSewerPipes")> _
   Public Sub arduV7CreateSewerPipes()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7CreateSewerPipes") Then Exit Sub

        Call setRoadReference()

        ' Sewer pipe creation is gated the same way as drain pipe creation.
        Call Module1.drains.arduV7CreateSewerPipes()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7makePipeNetwork")> _
   Public Sub arduV7makePipeNetwork()

        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7makePipeNetwork") Then Exit Sub

        Call setRoadReference()

        ' The drains call must finish before the listing below runs, because the two calls happen
        ' in this order on the same thread.
        Call Module1.drains.arduV7makePipeNetwork()


        ' listPipes runs whenever the drains call returns normally. Nothing between the two calls
        ' checks an outcome, so the listing happens even if the drains routine changed nothing.
        Call Module1.pipeCollectionGlobal.listPipes()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7DrainSetFlowArrow")> _
   Public Sub arduV7DrainSetFlowArrow()


        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7DrainSetFlowArrow") Then Exit Sub

        Call setRoadReference()

        ' The flow-arrow change is made first, so the pipe listing that follows runs after it.
        Call Module1.drains.arduV7DrainSetFlowArrow()


        ' This wrapper and arduV7makePipeNetwork are the only two in the class that call
        ' pipeCollectionGlobal.listPipes.
        Call Module1.pipeCollectionGlobal.listPipes()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7acLayerListPipes")> _
     Public Sub arduV7acLayerListPipes()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7acLayerListPipes") Then Exit Sub

        Call setRoadReference()

        ' The three layer-list commands call three separate drains methods. Unlike the two
        ' commands above, none of them calls pipeCollectionGlobal.listPipes itself.
        Call Module1.drains.arduV7acLayerListPipes()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7acLayerListPipesLocal")> _
  Public Sub arduV7acLayerListPipesLocal()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7acLayerListPipesLocal") Then Exit Sub

        Call setRoadReference()

        ' The Local variant has its own drains method; its scope is decided there.
        Call Module1.drains.arduV7acLayerListPipesLocal()


    End Sub
    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7acLayerListPipesGlobal")> _
     Public Sub arduV7acLayerListPipesGlobal()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7acLayerListPipesGlobal") Then Exit Sub

        Call setRoadReference()

        ' The Global variant likewise has its own drains method, with no argument passed.
        Call Module1.drains.arduV7acLayerListPipesGlobal()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7PipeVerticalGrading")> _
     Public Sub arduV7PipeVerticalGrading()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7PipeVerticalGrading") Then Exit Sub

        Call setRoadReference()

        ' Vertical grading is delegated whole, and the wrapper does not list pipes afterwards.
        Call Module1.drains.arduV7PipeVerticalGrading()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7DrainDeleteNetworkFORM")> _
  Public Sub arduV7DrainDeleteNetworkFORM()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7DrainDeleteNetworkFORM") Then Exit Sub

        Call setRoadReference()

        ' The FORM command and the plain network-delete command call two different drains methods.
        Call Module1.drains.arduV7DrainDeleteNetworkFORM()


    End Sub
    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7DrainDeleteNetwork")> _
        Public Sub arduV7DrainDeleteNetwork()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7DrainDeleteNetwork") Then Exit Sub

        Call setRoadReference()

        ' The plain delete is gated exactly like the FORM variant. Any confirmation step belongs
        ' in drains.
        Call Module1.drains.arduV7DrainDeleteNetwork()


    End Sub
    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7DrainPitAreas")> _
        Public Sub arduV7DrainPitAreas()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7DrainPitAreas") Then Exit Sub

        Call setRoadReference()

        ' Pit area work takes no argument, so the choice of pits and areas happens in drains.
        Call Module1.drains.arduV7DrainPitAreas()


    End Sub
    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7EditPitLabelsMenu")> _
       Public Sub arduV7EditPitLabelsMenu()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7EditPitLabelsMenu") Then Exit Sub

        Call setRoadReference()

        ' The pit-label editing menu runs after setRoadReference like every other command.
        Call Module1.drains.arduV7EditPitLabelsMenu()


    End Sub
    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7SewerOffsetLots")> _
      Public Sub arduV7SewerOffsetLots()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7SewerOffsetLots") Then Exit Sub

        Call setRoadReference()

        ' Sewer offset lots passes Pipe-House, and the DRAINAGE command below passes
        ' Pipe-House-Drainage, to the same drains method.
        Call Module1.drains.arduV7SewerOffsetLots("Pipe-House")


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7DRAINAGEOffsetLots")> _
      Public Sub arduV7DRAINAGEOffsetLots()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7DRAINAGEOffsetLots") Then Exit Sub

        Call setRoadReference()

        ' Although named DRAINAGE, this command calls drains.arduV7SewerOffsetLots. The string
        ' literal is its only difference from the sewer command: for example,
        ' arduV7DRAINAGEOffsetLots runs the two gates, then setRoadReference, then
        ' arduV7SewerOffsetLots("Pipe-House-Drainage").
        Call Module1.drains.arduV7SewerOffsetLots("Pipe-House-Drainage")


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7SewerDrawHouseLevels")> _
     Public Sub arduV7SewerDrawHouseLevels()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7SewerDrawHouseLevels") Then Exit Sub

        Call setRoadReference()

        ' Drawing house levels takes no connection string, unlike the LEVELS redo commands.
        Call Module1.drains.arduV7SewerDrawHouseLevels()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7RecomputeAllProfiles")> _
    Public Sub arduV7RecomputeAllProfiles()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7RecomputeAllProfiles") Then Exit Sub

        Call setRoadReference()

        ' Recomputing all profiles is one drains call; the wrapper does no per-profile loop of its
        ' own.
        Call Module1.drains.arduV7RecomputeAllProfiles()


    End Sub
    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7EditPit")> _
     Public Sub arduV7EditPit()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7EditPit") Then Exit Sub

        Call setRoadReference()

        ' Single-pit editing goes to arduV7EditPit, separate from the sewer pit editor pair above.
        Call Module1.drains.arduV7EditPit()


    End Sub
    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7CheckCover")> _
    Public Sub arduV7CheckCover()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7CheckCover") Then Exit Sub

        Call setRoadReference()

        ' The cover check and the grade check below are separate drains methods, and each reports
        ' through its own routine.
        Call Module1.drains.arduV7CheckCover()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7CheckGrade")> _
   Public Sub arduV7CheckGrade()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7CheckGrade") Then Exit Sub

        Call setRoadReference()

        ' The wrapper ignores anything the grade check finds; it only gates and delegates.
        Call Module1.drains.arduV7CheckGrade()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7PrintNetworks")> _
  Public Sub arduV7PrintNetworks()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7PrintNetworks") Then Exit Sub

        Call setRoadReference()

        ' Network printing is gated like the editing commands, so it is also blocked when
        ' startUpChecks fails.
        Call Module1.drains.arduV7PrintNetworks()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7PipeLengthDepths")> _
 Public Sub arduV7PipeLengthDepths()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7PipeLengthDepths") Then Exit Sub

        Call setRoadReference()

        ' Pipe length and depth output is produced entirely inside drains.
        Call Module1.drains.arduV7PipeLengthDepths()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7CountHouseConnections")> _
     Public Sub arduV7CountHouseConnections()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7CountHouseConnections") Then Exit Sub

        Call setRoadReference()

        ' Counting house connections takes no Pipe-House string, so any split between sewer and
        ' drainage connections is decided in drains.
        Call Module1.drains.arduV7CountHouseConnections()


    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7AuditPositions")> _
    Public Sub arduV7AuditPositions()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7AuditPositions") Then Exit Sub

        Call setRoadReference()

        ' The position audit goes through the same checkCommand gate, under its own command name.
        Call Module1.drains.arduV7AuditPositions()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7TestRainfall")> _
     Public Sub arduV7TestRainfall()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7TestRainfall") Then Exit Sub

        Call setRoadReference()

        ' The rainfall test is registered as a normal command and passes through the same start-up
        ' gate as production commands.
        Call Module1.drains.arduV7TestRainfall()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7NetworkRationalCalculations")> _
     Public Sub arduV7NetworkRationalCalculations()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7NetworkRationalCalculations") Then Exit Sub

        Call setRoadReference()

        ' The rational calculations run with no parameters from the wrapper; every input comes
        ' from drains.
        Call Module1.drains.arduV7NetworkRationalCalculations()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7DrainageDirect")> _
      Public Sub arduV7DrainageDirect()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7DrainageDirect") Then Exit Sub

        Call setRoadReference()

        ' arduV7DrainageDirect is delegated without arguments, like most wrappers in this class.
        Call Module1.drains.arduV7DrainageDirect()

    End Sub

    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7DrainageReports")> _
       Public Sub arduV7DrainageReports()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7DrainageReports") Then Exit Sub

        Call setRoadReference()

        ' Report generation is gated and delegated in the same order as every other command.
        Call Module1.drains.arduV7DrainageReports()

    End Sub


    <Global.Teigha.Runtime.CommandMethodAttribute("arduV7DrainageImportCSV")> _
       Public Sub arduV7DrainageImportCSV()
        Dim s As startUpResult = startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, s, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7DrainageImportCSV") Then Exit Sub

        Call setRoadReference()

        ' The CSV import also runs setRoadReference before drains, so the import starts after the
        ' reference step like the other commands.
        Call Module1.drains.arduV7DrainageImportCSV()

    End Sub

End Class
