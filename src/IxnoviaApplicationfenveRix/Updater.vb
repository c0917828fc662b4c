Imports Ixnovia.Application.fenveRix.Universal

''' <summary>Auslesen einer vorhandenen Datafiles,
''' umwandeln in das aktuelle Format,
''' updaten des Formats auf die aktuelle Version.
''' </summary>
''' <remarks>Wird aufgerufen um die aktuellen Mandanteinfiles in das Version zu
''' verwandeln, die im Programm aktuell verwendet wird.</remarks>
Friend Class Updater
    Private _Converter As Converter = Nothing
    Private _FromVersion As String = ""
    Private _RequiredVersion As String = ""

    Friend Sub New(converter As Converter)
        _Converter = converter
    End Sub

    ''' <summary>Feststellen, ob eine benannte Spalte in einer Tabelle enthalten ist.</summary>
    ''' <param name="Table">Die Tabelle</param>
    ''' <param name="ColumnName">Der Name der Spalte</param>
    ''' <returns>True, wenn die Spalte enthalten ist, andernfalls False</returns>
    Private Function ColumnExists(Table As DataTable, ColumnName As String) As Boolean
        ColumnExists = False

        ColumnName = ColumnName.ToUpper
        For Each col As DataColumn In Table.Columns
            If col.ColumnName.ToUpper = ColumnName Then
                ColumnExists = True
                Exit For
            End If
        Next
    End Function

    Private Function TableExists(DataSet As DataSet, TableName As String) As Boolean
        TableExists = True

        Try
            Dim i As Integer = DataSet.Tables(TableName).Rows.Count
        Catch ex As Exception
            TableExists = False
        End Try
    End Function

    Private Sub CleanDataPath(DataPath As String)
        Dim fNames As String() = IO.Directory.GetFiles(DataPath)
        If Not fNames Is Nothing AndAlso fNames.Length > 0 Then
            For Each fName As String In fNames
                If IO.Path.GetFileName(fName).ToUpper.Contains("_SIC") Then
                    IO.File.Delete(fName)
                End If
            Next
        End If
    End Sub

    ''' <summary>Update des Formats (per Backup/Restore und Anpassung/Update)</summary>
    Friend Function Update(DataSetFileName As String, CurrentDataBaseVersion As String, RequiredDataBaseVersion As String) As Boolean
        Dim success As Boolean = False
        Dim updated As Boolean = True
        Dim ds As DataSet = Nothing
        Dim backupDirectory As String = ""
        Dim originalVersion As String = ""

        _FromVersion = CurrentDataBaseVersion
        _RequiredVersion = RequiredDataBaseVersion


        If updated Then
            ds = New DataSet
            ' The main file is read first, so a read failure throws before any file is deleted
            ' or copied.
            ds.ReadXml(DataSetFileName)
        End If

        ' Runs before BackupData so files containing "_SIC" are not copied into the backup.
        CleanDataPath(_Converter.DataPath)

        If updated Then
            backupDirectory = BackupData()
        End If

        ' Jetzt Anpassungen vornehmen

        ' Update auf Version 18.1.1
        If updated Then
            ' Only 17.1.1 and 17.12.1 have an upgrade step. Any other start version throws
            ' below unless it already equals the required one. For example, 18.1.1 to 18.1.1
            ' passes unchanged and returns False.
            If CurrentDataBaseVersion = "17.1.1" OrElse CurrentDataBaseVersion = "17.12.1" Then
                If originalVersion.Length = 0 Then
                    originalVersion = CurrentDataBaseVersion
                End If
                Try
                    Update_To_18_1_1(ds)
                Catch
                    ' Mandate files already updated get their backup back.
                    RestoreBackupData(backupDirectory)
                    Throw
                End Try
                CurrentDataBaseVersion = "18.1.1"
                success = True
            End If
        End If

        ' Prüfen, ob erwünschte Versionsnummer erreicht wurde
        If updated AndAlso Not CurrentDataBaseVersion = RequiredDataBaseVersion Then
            ' The backup is restored and removed; the main file stays unwritten.
            RestoreBackupData(backupDirectory)
            Throw New ApplicationException("Die Datenbank konnte nicht von Version " &
                                           CurrentDataBaseVersion & " auf die Version " & RequiredDataBaseVersion &
                                           " aktualisiert werden!")
        End If

        If updated Then
            ds.AcceptChanges()
            ds.WriteXml(DataSetFileName)
            ds.Dispose()
        End If


        If updated Then
            ' The backup is removed only after WriteXml has returned.
            ClearBackupData(backupDirectory)
        End If

        Return success
    End Function

    ''' <summary>Sichern der Datafiles im Unterverzeichnis</summary>
    ''' <returns>Name des Sicherungsverzeichnisses</returns>
    Private Function BackupData() As String
        ' For example, 17.12.1 to 18.1.1 gives "<DataPath>\BackUp_17_12_1_18_1_1".
        Dim backupDirectory As String = _Converter.DataPath & "\BackUp_" & _FromVersion.Replace(".", "_") & "_" & _RequiredVersion.Replace(".", "_")

        If Not IO.Directory.Exists(backupDirectory) Then
            IO.Directory.CreateDirectory(backupDirectory)
        End If

        ' Leftover files from an earlier run are removed, because File.Copy without overwrite
        ' throws on an existing target.
        For Each fName As String In IO.Directory.GetFiles(backupDirectory)
            IO.File.Delete(fName)
        Next

        ' Only top-level files are copied. Subdirectories, including the backup directory
        ' itself, are not.
        For Each fName As String In IO.Directory.GetFiles(_Converter.DataPath)
            Dim fInfo As New IO.FileInfo(fName)
            Dim backupFName As String = backupDirectory & "\" & fInfo.Name

            IO.File.Copy(fName, backupFName)
        Next

        Return backupDirectory
    End Function

    Private Sub ClearBackupData(BackUpDirectoryName As String)
        For Each fName As String In IO.Directory.GetFiles(BackUpDirectoryName)
            IO.File.Delete(fName)
        Next

        ' The non-recursive Directory.Delete throws if the directory still contains
        ' subdirectories.
        System.IO.Directory.Delete(BackUpDirectoryName)
    End Sub

    Private Sub RestoreBackupData(BackupDirectoryName As String)
        For Each fName As String In IO.Directory.GetFiles(BackupDirectoryName)
            Dim fInfo As New IO.FileInfo(fName)
            Dim dataFName As String = _Converter.DataPath & "\" & fInfo.Name

            If IO.File.Exists(dataFName) Then
                IO.File.Delete(dataFName)
            End If

            IO.File.Copy(fName, dataFName)
        Next

        ClearBackupData(BackupDirectoryName)
    End Sub

    ''' <summary>Updates auf Version 18.1.1</summary>
    ''' <param name="TempDataSet">Referenz auf Dataset</param>
    Private Sub Update_To_18_1_1(TempDataSet As DataSet)
        Dim checksOK As Boolean = True
        Dim tab As DataTable = TempDataSet.Tables("tabMandateList")

        ' Without tabMandateList no mandate file is touched, but the main version is still
        ' raised.
        If tab Is Nothing Then checksOK = False

        If checksOK Then
            For Each row As DataRow In tab.Rows
                ' Each mandate's data is in "<DataPath>\<MandateID>.XML", e.g. 42 gives
                ' "42.XML".
                Dim id As Integer = row("MandateID")

                SessionUpdate_To_18_1_1(id)
            Next
        End If

        ' Daten fortschreiben
        Dim tabVersion As DataTable = TempDataSet.Tables("tabDataBaseVersion")
        ' tabDataBaseVersion must exist with at least one row. Only row 0 is written.
        tabVersion.Rows(0)("Version") = "18.1.1"
        tabVersion.AcceptChanges()
    End Sub

    Private Sub SessionUpdate_To_18_1_1(MandateID As Integer)
        ' Lesen des Tabellen-XML-Files
        Using ds As New DataSet
            Dim fName As String = _Converter.DataPath & "\" & MandateID.ToString & ".XML"
            ' The file must exist. Only the version row changes, and the rest is written back
            ' as read.
            ds.ReadXml(fName)

            ' Anpassen in den Tabellen
            Dim tabVersion As DataTable = ds.Tables("tabDataBaseVersion")
            tabVersion.Rows(0)("Version") = "18.1.1"
            tabVersion.AcceptChanges()

            ' XML-File weg schreiben
            ds.WriteXml(fName)
        End Using
    End Sub

End Class
