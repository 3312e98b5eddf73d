' Two command entry points run the start-up guards, set the pipe reference and then call the tanks
' or pumps routine on roads, showing an initialisation message only for
' ArgumentOutOfRangeException and just logging every other exception. BELVETECDrawingTags keeps
' named Boolean flags as Xrecords in the drawing's named objects dictionary, so a flag is saved
' with the drawing. setTag creates or overwrites the entry, and getTag reads the first stored
' value back.
Option Explicit On

Imports ardLibraries
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports Teigha.Colors
Imports Teigha.ApplicationServices
Imports clsCommonRoutines
Imports AcadApp = Bricscad.ApplicationServices.Application

Partial Public Class clsAutocadCommands

    <CommandMethod("ARDUV7NPEpaTanks")>
    Public Sub ARDUV7NPEpaTanks()
        Dim s As startUpResult
        ' The command stops if startUpChecks fails, or if checkCommand returns True for this
        ' command name.
        If Not startUpChecks(result:=s) Then Exit Sub
        If checkCommand("ARDUV7NPEpaTanks") Then Exit Sub

        Try

            ' The pipe reference is set before the roads routine is called.
            setPipeReference()

            roads.ARDUV7NPEpaTanks()

        Catch ex As System.ArgumentOutOfRangeException
            ' This handler sits ahead of the general Exception handler, which is why out-of-range
            ' errors reach the message box while other errors are only printed.
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    <CommandMethod("ARDUV7NPEpaPUMPS")>
    Public Sub ARDUV7NPEpaPUMPS()
        Dim s As startUpResult
        If Not startUpChecks(result:=s) Then Exit Sub
        If checkCommand("ARDUV7NPEpaPUMPS") Then Exit Sub

        Try

            ' This follows the same order as the tanks command: the guards, then the pipe
            ' reference, then the roads call.
            setPipeReference()

            roads.ARDUV7NPEpaPUMPS()

        Catch ex As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

End Class

Public Class BELVETECDrawingTags

    ''' <summary>
    ''' getTag returns False when the key is absent, when the Xrecord has no data or an empty data
    ''' array, or when any exception occurs. A flag stored by setTag(name, True) reads back as True.
    ''' </summary>
    Public Shared Function getTag(ByVal tagName As String) As Boolean
        Dim adoc = AcadApp.DocumentManager.MdiActiveDocument

        Using adoc.LockDocument()
            ' Nothing is changed here, so the transaction is left uncommitted.
            Using t As Transaction = adoc.TransactionManager.StartTransaction
                Try
                    Using dict As DBDictionary = t.GetObject(adoc.Database.NamedObjectsDictionaryId, OpenMode.ForRead, False)
                        If Not dict.Contains(tagName) Then
                            Return False
                        End If

                        Using xr As Xrecord = t.GetObject(dict.GetAt(tagName), OpenMode.ForRead)

                            Using rs As ResultBuffer = xr.Data 'Gets the data in a result buffer
                                If rs Is Nothing Then
                                    Return False
                                End If

                                'purge @ list into new array
                                Dim tvs() As TypedValue = rs.AsArray
                                If tvs.Length = 0 Then
                                    Return False
                                End If

                                ' Only the first typed value is read, and any further values are
                                ' ignored.
                                Return CBool(tvs(0).Value)
                            End Using
                        End Using
                    End Using

                Catch ex As Exception
                    Return False
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' An existing entry has its data replaced, and a missing one gets a new Xrecord. On any error
    ''' the transaction is aborted and the exception is rethrown to the caller.
    ''' </summary>
    Public Shared Sub setTag(ByVal tagName As String, ByVal tagStatus As Boolean)
        Dim adoc = AcadApp.DocumentManager.MdiActiveDocument

        Using adoc.LockDocument()
            Using args As New ResultBuffer
                ' The flag is stored as a DXF Boolean, which is what getTag's CBool reads back.
                args.Add(New TypedValue(DxfCode.Bool, tagStatus))

                Using t As Transaction = adoc.TransactionManager.StartTransaction
                    Try
                        Using dict As DBDictionary = t.GetObject(adoc.Database.NamedObjectsDictionaryId, OpenMode.ForWrite, False)
                            If dict.Contains(tagName) Then
                                Using xr As Xrecord = t.GetObject(dict.GetAt(tagName), OpenMode.ForWrite)
                                    xr.Data = args
                                End Using
                            Else
                                Using xr As New Xrecord
                                    xr.Data = args
                                    dict.SetAt(tagName, xr)
                                    ' Registering the new Xrecord with the transaction is what
                                    ' makes the commit store it in the drawing.
                                    t.AddNewlyCreatedDBObject(xr, True)
                                End Using
                            End If
                        End Using

                        t.Commit()
                    Catch ex As Exception
                        t.Abort()
                        Throw ex
                    End Try
                End Using
            End Using
        End Using
    End Sub

End Class
