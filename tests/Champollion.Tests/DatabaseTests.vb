Imports Champollion

Public Class DatabaseTests

    ' A copy of a shipped database, opened the way the program opens it (Jet connection string). The
    ' program's own OleDb classes are reached by name: the framework's classes bear the same names.
    Private Shared Function ShippedDatabaseOpen(fileName As String) As Object
        Dim shipped As String = Path.Combine(Path.GetDirectoryName(GetType(DatabaseTests).Assembly.Location), "Resources", fileName)
        Dim copy As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & "-" & fileName)
        File.Copy(shipped, copy)
        Dim dbConnection As Object = Activator.CreateInstance(GetType(modDatabase).Assembly.GetType("System.Data.OleDb.OleDbConnection"))
        dbConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & copy & ";"
        Return dbConnection
    End Function

    <Fact>
    Public Sub DictionaryQueriesInJetSqlRunWithAReaderOpen()
        Dim dbConnection As Object = ShippedDatabaseOpen("chpVocabulary.mdb")
        Dim families = SQL_ExecuteQuery("SELECT languageID,languageName,languageFamily FROM dbLanguages WHERE languageEntryVersion=0 AND languagelanguageID = 'fra' ORDER BY languageNameUCD ASC", dbConnection)
        Assert.True(families.Read())

        ' The synonym insert of the dictionary: booleans and numbers unquoted, as Jet takes them.
        SQL_ExecuteCommand("INSERT INTO dbLanguages (languageName,languagelanguageID,languageNotes,languageNotesArePrivate,languageID,languageNameUCD,languageFamily,languageModificationDate,languageLife,languageExtension,languageEntryVersion,languageEntryLevel,languageSource) VALUES ('langue d''oc','fra','',True,'oci','LANGUE D''OC','roa','','lif','ind',0,0,'')", dbConnection)
        ' The "complete entries" filter of DataFill.
        Dim complete = SQL_ExecuteQuery("SELECT * FROM dbLanguages WHERE languageNameUCD Like '%OC%'  AND LEN(languageLife) = 3 AND LEN(languageExtension) = 3 AND LEN(languageFamily) > 2  AND languageEntryVersion=0 AND languagelanguageID = 'fra' ORDER BY languageNameUCD", dbConnection)
        Dim found As New List(Of String)
        While complete.Read()
            found.Add(complete(1).ToString & "/" & CBool(complete(4)))
        End While
        complete.Close()

        Assert.Equal({"langue d'oc/True", "occitan, langue d'oc/False"}, found)
        Assert.Equal("fro", families(0).ToString)
        families.Close()
        dbConnection.Close()
    End Sub

End Class
