Imports Champollion
Imports Champollion.modMain
Imports Champollion.modDatabase

''' <summary>
''' Tests of the cities data, the user's places, the database upgrade and Jet-style SQL run through
''' the program's own OleDb classes, which hand the work to SQLite.
''' </summary>
Public Class DatabaseTests

    ' A copy of a shipped database, opened the way the program opens it (Jet connection string). The
    ' program's own OleDb classes are reached by name: the framework's classes bear the same names.
    Private Shared Function ShippedDatabaseOpen(fileName As String) As Object
        Dim shipped As String = Path.Combine(Path.GetDirectoryName(GetType(DatabaseTests).Assembly.Location), "Resources", fileName)
        ' A "N"-formatted Guid makes the copy's name unique, so inserts and upgrades never touch
        ' the shipped file or another test's copy.
        Dim copy As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & "-" & fileName)
        File.Copy(shipped, copy)
        ' The connection is taken by name from the program's assembly and held as Object. Its
        ' ConnectionString is then set by late binding.
        Dim dbConnection As Object = Activator.CreateInstance(GetType(modDatabase).Assembly.GetType("System.Data.OleDb.OleDbConnection"))
        ' The program's Open reads only "Data Source" from this string and opens the file as
        ' SQLite. The Provider part is there because the program writes it.
        dbConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & copy & ";"
        Return dbConnection
    End Function

    <UIFact>
    Public Sub ATownIsFoundByPartOfItsNameWithItsZipCode()
        CitiesDataBaseRead()
        ' The search works on part of the name and ignores case: "saint-ét" finds "Saint-Étienne"
        ' at index 3 of cities.
        Dim found As List(Of Integer) = FindMatchingCities(cities, "saint-ét")

        Assert.Equal({3}, found)
        Assert.Equal("Saint-Étienne, 42000, Loire, Auvergne-Rhône-Alpes, FRANCE", CityFormatString(cities, found(0)))
        DatabaseUpgrade()
        ' After the upgrade, the database search finds the same index without the accent and in
        ' another case.
        Assert.Equal({3}, dbFindMatchingCities("saint-etienne"))
    End Sub

    <UIFact>
    Public Sub ASearchForNoTownFindsNone()
        CitiesDataBaseRead()
        DatabaseUpgrade()

        Assert.Empty(FindMatchingCities(cities, "Nulle part"))
        ' Both searches must return an empty list rather than Nothing, because Assert.Empty needs
        ' a collection.
        Assert.Empty(dbFindMatchingCities("NULLE PART"))
    End Sub

    ' A place added in the cities dictionary is written to the user's places, then read at the next start in full,
    ' a place of another country with its country.
    <UIFact>
    Public Sub AUserPlaceIsReadBackWithItsDepartementAndRegion()
        CitiesDataBaseRead()
        Try
            ' Each place goes in through the cities dictionary exactly as a user would add it.
            UserPlaceAdd("Quimperlé", "29300", "Finistère", "Bretagne", "FRANCE")
            UserPlaceAdd("Bouillon", "6830", "Luxembourg", "Wallonie", "BELGIQUE")
            ' Reading again reloads the places from the saved file, so the asserts check what was
            ' written rather than what is held in memory.
            CitiesDataBaseRead()
            Dim found As List(Of Integer) = FindMatchingCities(userCities, "quimperl")

            ' Single() also checks that the place was stored once and not twice.
            Assert.Equal("Quimperlé, 29300, Finistère, Bretagne, FRANCE", CityFormatString(userCities, found.Single()))
            Assert.Equal("Bouillon, 6830, Luxembourg, Wallonie, BELGIQUE", CityFormatString(userCities, FindMatchingCities(userCities, "bouillon").Single()))
        Finally
            ' Deleting the user file lets later tests start with no user places.
            File.Delete(userCitiesDBFile)
        End Try
    End Sub

    Private Sub UserPlaceAdd(town As String, zipCode As String, departement As String, region As String, country As String)
        Using dictionary As New frmCitiesDictionnary
            dictionary.DataBaseSet(cities, userCities, "")
            ' ShowDialog blocks, so the fields are filled and the button pressed from the Shown
            ' handler. The test relies on that click ending the dialog. The subdivision is left
            ' empty.
            AddHandler dictionary.Shown, Sub()
                                             With dictionary.usrPlaceEdit
                                                 .txtNewTown.Text = town
                                                 .txtNewZipCode.Text = zipCode
                                                 .txtNewDepartement.Text = departement
                                                 .txtNewRegion.Text = region
                                                 .txtNewCountry.Text = country
                                             End With
                                             dictionary.btnNewPlace.PerformClick()
                                         End Sub
            dictionary.ShowDialog()
        End Using
    End Sub

    ' The first start moves the media slots of the registry into the database copied from Resources.
    <UIFact>
    Public Sub MarkersOfTheMediaSlotsAreStoredInTheNewDatabase()
        Dim media As String = Path.Combine(Path.GetTempPath(), "chp-database-" & Guid.NewGuid.ToString("N") & ".png")
        ' The text holds an apostrophe and accented letters, so the test checks that they reach
        ' the database unchanged.
        Dim marker As New markerItem("Acte n°12, l'église")
        marker.location = New Point(120, 45)
        marker.fontColor = Color.Red
        WriteMarkersForMediaFile(media, {marker}, False)
        ' The user's databases are set aside for the first start, then put back.
        Dim dbFiles() As String = {Path.Combine(GetDataBasePath(), "chp20162.mdb"), Path.Combine(GetDataBasePath(), "chpVocabulary.mdb")}
        ' Moving the user's databases aside makes DatabaseUpgrade see a first start.
        For Each dbFile In dbFiles.Where(Function(f) File.Exists(f))
            File.Move(dbFile, dbFile & ".set-aside")
        Next
        Try
            DatabaseUpgrade()
            Dim stored = SQL_ExecuteQuery("SELECT mrkText,mrkX,mrkY,mrkTextColor,mrkIsBackupMarker FROM markers,medias WHERE mrkFromThisMedia=mediaID AND mediaName='" & SQLFieldFormat(media) & "'", dbCitiesConnection)

            Assert.True(stored.Read())
            ' 120 and 45 are the marker's location. "FFFF0000" is Color.Red as ARGB hex.
            Assert.Equal({"Acte n°12, l'église", "120", "45", "FFFF0000", "0"}, Enumerable.Range(0, 5).Select(Function(i) stored(i).ToString))
            ' A second Read returning False proves the marker was stored once.
            Assert.False(stored.Read())
            Assert.True(File.Exists(dbFiles(1)))
        Finally
            dbCitiesConnection.Close()
            RegistrySlotRewrite(media, True)
            ' Only the files that were set aside are restored. The files the upgrade made in their
            ' place are deleted first.
            For Each dbFile In dbFiles.Where(Function(f) File.Exists(f & ".set-aside"))
                File.Delete(dbFile)
                File.Move(dbFile & ".set-aside", dbFile)
            Next
        End Try
    End Sub

    <UIFact>
    Public Sub DictionaryQueriesInJetSqlRunWithAReaderOpen()
        Dim dbConnection As Object = ShippedDatabaseOpen("chpVocabulary.mdb")
        ' This reader stays open while the insert and the next query run on the same connection.
        ' That works because each reader here takes all its rows when it is made.
        Dim families = SQL_ExecuteQuery("SELECT languageID,languageName,languageFamily FROM dbLanguages WHERE languageEntryVersion=0 AND languagelanguageID = 'fra' ORDER BY languageNameUCD ASC", dbConnection)
        Assert.True(families.Read())

        ' The synonym insert of the dictionary: booleans and numbers unquoted, as Jet takes them.
        SQL_ExecuteCommand("INSERT INTO dbLanguages (languageName,languagelanguageID,languageNotes,languageNotesArePrivate,languageID,languageNameUCD,languageFamily,languageModificationDate,languageLife,languageExtension,languageEntryVersion,languageEntryLevel,languageSource) VALUES ('langue d''oc','fra','',True,'oci','LANGUE D''OC','roa','','lif','ind',0,0,'')", dbConnection)
        ' The "complete entries" filter of DataFill.
        Dim complete = SQL_ExecuteQuery("SELECT * FROM dbLanguages WHERE languageNameUCD Like '%OC%'  AND LEN(languageLife) = 3 AND LEN(languageExtension) = 3 AND LEN(languageFamily) > 2  AND languageEntryVersion=0 AND languagelanguageID = 'fra' ORDER BY languageNameUCD", dbConnection)
        ' Column 4 is the private flag in the layout LanguageRow lists in DialogTests. The
        ' inserted row has it as True.
        Dim found As New List(Of String)
        While complete.Read()
            found.Add(complete(1).ToString & "/" & CBool(complete(4)))
        End While
        complete.Close()

        ' Both rows pass the LEN filters and the '%OC%' pattern. They sort by upper-case name, so
        ' "LANGUE D'OC" comes before "OCCITAN, LANGUE D'OC".
        Assert.Equal({"langue d'oc/True", "occitan, langue d'oc/False"}, found)
        ' The reader opened before the insert still gives its first row here, after other commands
        ' have run.
        Assert.Equal("fro", families(0).ToString)
        families.Close()
        dbConnection.Close()
    End Sub

End Class
