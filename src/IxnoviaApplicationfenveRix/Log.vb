
''' <summary>
''' Keeps a Session's log entries as rows of the tabLog table in that session's DataSet, not in
''' fields of this class, and can write them to a text file. Entries come in through AddLogEntry,
''' either directly or through the ILog interface that readers, writers and the mapper are given.
''' LogToFile reads the rows back in LogID order, splits multi-line messages and puts a fixed-width
''' level label in front of each first line. Clear empties the table.
''' </summary>
Friend Class Log
    Implements ILog
    ''' <summary>
    ''' Every member reaches the log table through this session, so a Log created with Nothing fails
    ''' on first use.
    ''' </summary>
    Private _Session As Session = Nothing

    '' vom Session aufzurufen zum Erzeugen des Log-Objekts
    Friend Sub New(Session As Session)
        _Session = Session
    End Sub

    '' für Zugriff aus anderen Klassen
    Friend ReadOnly Property Parent As Session
        Get
            Return _Session
        End Get
    End Property

    Friend ReadOnly Property HasLogEntries As Boolean
        Get
            Dim Result = False
            If Parent.DataSet.tabLog.Count > 0 Then
                Result = True
            End If
            Return Result
        End Get
    End Property

    Friend Sub Clear()
        With Parent.DataSet.tabLog
            .Clear()
            ' AcceptChanges commits the removal, so the table is left with no rows and no pending
            ' row states.
            .AcceptChanges()
        End With
    End Sub
    Friend Sub AddLogEntry(Level As LogTypes, Message As String)
        '' Übergabe an Dataset
        Parent.DataSet.tabLog.AddtabLogRow(Level, Message)
    End Sub
    ''' <summary>
    ''' Private explicit implementation, so callers that hold only an ILog write to the same table
    ''' as the Friend AddLogEntry.
    ''' </summary>
    Private Sub ILog_AddLogEntry(Level As LogTypes, Message As String) Implements ILog.AddLogEntry
        AddLogEntry(Level, Message)
    End Sub

    ''' <summary>
    ''' Returns the full name of the file written, or an empty string when the table has no rows; in
    ''' that case no file is created. The name has the shape
    ''' Path\fenveRix_Log_yyyyMMdd-HH_mm_ss.txt.
    ''' </summary>
    Friend Function LogToFile(Path As String) As String
        '-------------------------------------------------------------------------------
        Dim Filename As String = ""
        Dim Output As System.IO.StreamWriter = Nothing
        ' Windows-1252, so characters that this code page cannot hold are not written as
        ' themselves.
        Dim Coding As Text.Encoding = Text.Encoding.GetEncoding(1252)
        '-------------------------------------------------------------------------------
        If Parent.DataSet.tabLog.Count > 0 Then
            Try
                '' Dateiname zuerst 
                Filename = Path & "\fenveRix_Log_" & Format(Now(), "yyyyMMdd-HH_mm_ss") & ".txt"
                ' A second run within the same second deletes and replaces the earlier file.
                If System.IO.File.Exists(Filename) Then System.IO.File.Delete(Filename)
                Output = New System.IO.StreamWriter(Filename, False, Coding)

                '' Kopfzeile und kopfartige Einträge schreiben
                Output.WriteLine("Konvertierungsprotokoll fenveRix vom " & Format(Now(), "dd.MM.yyy HH:mm:ss"))
                ' The version line is left out when any link in the chain is Nothing or the string
                ' is empty.
                Dim version = Parent?.Parent?.ProgramVersion?.VersionString()
                If Not String.IsNullOrEmpty(version) Then
                    Output.WriteLine("Programmversion " & version)
                End If
                Output.WriteLine("--------------------------------------------------------------------------")
                Output.WriteLine()
                Output.WriteLine()

                '' Datensätze schreiben: einzeilig
                For Each CurrentRow In Parent.DataSet.tabLog.OrderBy(Function(r) r.LogID).ToList()
                    '' bei Fehler/Warnung zusätzlich eine entsprechende Kopfzeile, die durch
                    '' die Folgezeilen automatisch aussortiert wird
                    Dim Level = CurrentRow.LogType
                    '' wieder aufsplitten (kommt ohne Änderung des Datentyps)
                    Dim Messages = CurrentRow.Message.Split(New String() {vbNewLine}, StringSplitOptions.None)
                    ' Messages are split on vbNewLine (CR LF), so a message with two lines gives
                    ' two output lines.
                    For Index = 0 To Messages.Length - 1
                        ' Continuation lines get nine spaces, so they line up under the text of
                        ' the first line.
                        Dim Line = Space(9)
                        If Index = 0 Then
                            Select Case Level
                                Case LogTypes.Info : Line = ""
                                Case LogTypes.Warning : Line = "Warnung"
                                Case LogTypes.Failure : Line = "Fehler"
                            End Select
                            ' Pads the label to nine characters: "Fehler" gets 3 spaces, "Warnung"
                            ' gets 2, and Info becomes nine spaces.
                            Line = StringFillup(Line, 9)
                        End If
                        Line = Line & Messages(Index)
                        Output.WriteLine(Line)
                    Next
                    Output.WriteLine()
                Next
                Output.Close()
                Output.Dispose()

            Catch ex As Exception
                ' Closes the writer before the exception is rethrown so the file handle is
                ' released; the partly written file stays on disk.
                If Output IsNot Nothing Then
                    Output.Close()
                    Output.Dispose()
                End If
                Throw ex
            End Try
        End If
        Return Filename
    End Function

    ''' <summary>
    ''' Pads on the right with spaces; text that is already Length characters or longer is returned
    ''' unchanged.
    ''' </summary>
    Private Function StringFillup(Text As String, Length As Integer) As String
        Dim Result = Text
        While Result.Length < Length
            Result &= " "
        End While
        Return Result
    End Function

End Class
