' Stand-in for ardLibraries.clsARDDictionary: the project's key/value store, kept in the active
' drawing's named-objects dictionary (one Xrecord of text a key, under ARD_DATA).
Imports Bricscad.ApplicationServices
Imports Teigha.DatabaseServices

Namespace ardLibraries
    Public Class clsARDDictionary
        Private Const StoreName As String = "ARD_DATA"
        ''' <summary>The last ARDRUN value read or written.</summary>
        Public Shared LastARDRUN As String = ""

        Private Shared Function Store(tr As Transaction, db As Database, create As Boolean) As DBDictionary
            Dim nod = CType(tr.GetObject(db.NamedObjectsDictionaryId, OpenMode.ForRead), DBDictionary)
            If nod.Contains(StoreName) Then Return CType(tr.GetObject(nod.GetAt(StoreName), OpenMode.ForWrite), DBDictionary)
            If Not create Then Return Nothing
            Dim d As New DBDictionary
            nod.SetAt(StoreName, d)
            Return d
        End Function

        ''' <summary>The value stored under key, or "" when there is none.</summary>
        Public Function returnData(key As String) As String
            Dim db = Application.DocumentManager.MdiActiveDocument.Database
            Using tr = db.TransactionManager.StartTransaction()
                Dim d = Store(tr, db, False)
                If d Is Nothing OrElse Not d.Contains(key) Then Return ""
                Dim rec = CType(tr.GetObject(d.GetAt(key), OpenMode.ForRead), Xrecord)
                Dim value = CStr(rec.Data.AsArray()(0).Value)
                If key = "ARDRUN" Then LastARDRUN = value
                Return value
            End Using
        End Function

        Public Sub addData(key As String, value As String)
            Dim db = Application.DocumentManager.MdiActiveDocument.Database
            Using tr = db.TransactionManager.StartTransaction()
                Store(tr, db, True).SetAt(key, New Xrecord With {.Data = New ResultBuffer(New TypedValue(DxfCode.Text, value))})
                tr.Commit()
            End Using
            If key = "ARDRUN" Then LastARDRUN = value
        End Sub

        ''' <summary>Keeps the project's data folder; clsDirectories follows it from then on.</summary>
        Public Sub saveDataLocation(folder As String)
            addData("CSDDataLocation", folder)
        End Sub
    End Class
End Namespace
