''' <summary>
''' Shows a system-modal information box naming the given file; on an exception, passes the stack
''' trace to DebugdateiSchreibenUndSchliessen.
''' </summary>
Module msgBoxes

    Private Abfrage
    Public Sub InfoEsIstKeineEDMIPDatei(ByVal File As String)
        Try
            Abfrage = MsgBox(File & vbLf & vbLf & "The file you are selected, isn't a EDM Inspection Planer file!", vbInformation Or vbSystemModal, "No EDM Inspection Planer file")
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

End Module
