' Holds place reference tables in memory as rows of strings read from comma-separated resource
' files, defines the column layouts of act and place records, and prepares the per-user Access
' database. CitiesDataBaseRead loads the departements chunk first, since each city row looks up
' its department code there as it is read, then the bundled cities and the optional user cities.
' Rows made by lineAdd have one cell per headerLine field, so place columns keep fixed numbers, 5
' for the city name and 14 for the normalized name. DatabaseUpgrade builds the shared OLE DB
' connection that dbFindMatchingCities reopens. Places cross to other code as Chr(8)-separated
' strings through CityFromDBSerialize, CitySerializedToDB and GetNextField.
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports ChpExt
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.ApplicationServices

Module modDatabase
    'Database management
    'In that version DB param are stored in place of mdb
    Public dbCitiesConnection As System.Data.OleDb.OleDbConnection = Nothing
    ''' <summary>
    ''' Reset to Nothing at the start of DatabaseUpgrade and built there only when the database file
    ''' is new; dbFindMatchingCities replaces it with a fresh command on every call, so its text and
    ''' parameters never carry over from one lookup to the next.
    ''' </summary>
    Public dbCitiesCommand As System.Data.OleDb.OleDbCommand = Nothing
    ''' <summary>
    ''' Full path of the per-user copy of chp20162.mdb, set by DatabaseUpgrade from
    ''' GetDataBasePath(); it has no value until that method runs.
    ''' </summary>
    Public dbMainPath As String


    'header database types
    Public Const REG_CITIES As String = "city" 'used when retreiving info from external DB
    Public Const REG_ACTS As String = "acts"

    ''' <summary>
    ''' Written into column 10 of every city row before the row's fields are parsed, so a row is
    ''' matched against departement rows of this country when its file has no COUNTRY.NAME column,
    ''' or when its country column comes after the department code column.
    ''' </summary>
    Public Const DEFAULTCONTRY As String = "FRANCE"

    ''' <summary>
    ''' The header type selects the column set that headerLine builds; birth and baptism share one
    ''' layout, and a value outside 0 to 5 gives an empty field list, so lineAdd then creates rows
    ''' with no cells.
    ''' </summary>
    Public Const HEADERTYPE_BIRTH_ACT As Integer = 0
    Public Const HEADERTYPE_BAPTISM_ACT As Integer = 1
    Public Const HEADERTYPE_WEDDING_ACT As Integer = 2
    Public Const HEADERTYPE_DEATH_ACT As Integer = 3
    Public Const HEADERTYPE_PLACE As Integer = 4
    Public Const HEADERTYPE_DEPT As Integer = 5

    'field data type
    Public Const DATATYPE_STRING As Integer = 0
    ''' <summary>
    ''' Types 1, 2 and 4 occupy separate bits and are combined with Or in headerLine, e.g.
    ''' EXPANDABLELIST Or YESNOUNKNOWN gives 6 and EXPANDABLELIST Or PLACEPOINTER gives 5; STRING is
    ''' 0, so a plain string field is simply the value with none of these bits set.
    ''' </summary>
    Public Const DATATYPE_PLACEPOINTER As Integer = 1
    Public Const DATATYPE_YESNOUNKNOWN As Integer = 2
    Public Const DATATYPE_EXPANDABLELIST As Integer = 4

    'database field keywords
    Public Const DATATAG_CITYNAME As String = "CITY.NAME"
    ''' <summary>
    ''' The DATATAG values serve both as fieldIDs in the place and departement layouts and as the
    ''' column titles matched, after Trim, in the first line of each file read by
    ''' CitiesDataBaseRead. CopyToDisk writes the fieldIDs back as that first line, so a saved user
    ''' file is recognised on the next load.
    ''' </summary>
    Public Const DATATAG_CITYZIP As String = "CITY.ZIP"
    Public Const DATATAG_CITYCODE As String = "CITY.CODE"
    Public Const DATATAG_CITYNORMALIZEDNAME As String = "CITY.NORMALIZEDNAME"
    Public Const DATATAG_DEPTCODE As String = "DEPT.CODE"
    Public Const DATATAG_DEPTNAME As String = "DEPT.NAME"
    Public Const DATATAG_REGIONNAME As String = "REGION.NAME"
    Public Const DATATAG_COUNTRYNAME As String = "COUNTRY.NAME"
    ''' <summary>
    ''' GPS.LAT is looked for only in the user cities header; in the bundled cities pass latitude
    ''' always comes from the default column 22.
    ''' </summary>
    Public Const DATATAG_GPSLAT As String = "GPS.LAT"
    Public Const DATATAG_GPSLONG As String = "GPS.LONG"

    'database view levels
    Public Const VIEWLEVEL_ALL As Integer = 0
    ''' <summary>
    ''' View levels are numbered from 0 (ALL) to 3 (CONDENSED); fieldItem starts at CONDENSED and
    ''' headerLine assigns a level to each grouped field.
    ''' </summary>
    Public Const VIEWLEVEL_DETAILED As Integer = 1
    Public Const VIEWLEVEL_SIMPLIFIED As Integer = 2
    Public Const VIEWLEVEL_CONDENSED As Integer = 3

    ''' <summary>
    ''' Describes one column of a headerLine: its position in the header's fields list is the cell
    ''' index in every row, while fieldID is the title CopyToDisk writes for the column. Fields
    ''' built without an ID keep "", so they appear as empty titles in a saved file and match no tag
    ''' when it is read back.
    ''' </summary>
    Public Class fieldItem
        Public category As String 'category used
        Public fieldType As Integer 'See DATATYPE_xxx definition
        Public fieldTitle As String 'Title displayed
        ''' <summary>
        ''' Only the five-argument constructor changes this, so fields made with the shorter
        ''' constructors stay CONDENSED.
        ''' </summary>
        Public viewLevel As Integer = VIEWLEVEL_CONDENSED
        Public fieldID As String = "" 'Tag uniquely identifying each field

        ''' <summary>
        ''' Parameterless form: string type, no category, title "-", plus the empty fieldID and
        ''' CONDENSED level from the field initialisers.
        ''' </summary>
        Public Sub New()
            fieldType = modDatabase.DATATYPE_STRING
            category = ""
            fieldTitle = "-"
        End Sub

        ''' <summary>
        ''' Two-argument form, used by headerLine for uncategorised string columns at the start of
        ''' the act layouts.
        ''' </summary>
        Public Sub New(fieldID As String, title As String)
            Me.fieldID = fieldID
            fieldType = modDatabase.DATATYPE_STRING
            category = ""
            fieldTitle = title
        End Sub

        Public Sub New(fieldID As String, title As String, type As Integer)
            Me.fieldID = fieldID
            category = ""
            fieldType = type
            fieldTitle = title
        End Sub

        ''' <summary>
        ''' The only constructor that sets category and viewLevel; headerLine uses it for grouped
        ''' columns, where consecutive fields share the same category string.
        ''' </summary>
        Public Sub New(fieldID As String, category As String, title As String, type As Integer, viewLevel As Integer)
            Me.fieldID = fieldID
            Me.category = category
            fieldType = type
            fieldTitle = title
            Me.viewLevel = viewLevel
        End Sub

    End Class

    ''' <summary>
    ''' Pairs a file name with a list of chunks; the constructor leaves dataChunck as Nothing, so it
    ''' has to be assigned before anything is added to it.
    ''' </summary>
    Public Class genericDataBase
        Public associatedFile As String
        Public dataChunck As List(Of dataBaseChunk)

        Sub New()
        End Sub
    End Class


    ''' <summary>
    ''' One table in memory: header fixes the columns, lines holds the rows as lists of strings, and
    ''' dirty records whether lineAdd or SetCell changed anything since the last updateToDisk. lines
    ''' stays Nothing until the first lineAdd, so code reading lines on a fresh chunk must allow for
    ''' that.
    ''' </summary>
    Public Class dataBaseChunk
        Public fileName As String
        Public dirty As Boolean
        Public header As headerLine
        Public lines As List(Of List(Of String))
        ''' <summary>
        ''' Builds the column set for headerType at once; the row list is not created here and dirty
        ''' starts False.
        ''' </summary>
        Public Sub New(headerType As Integer)
            header = New headerLine(headerType)
            dirty = False
        End Sub

        ''' <summary>
        ''' Appends one row holding an empty string per header field, so every row added this way
        ''' has exactly header.fields.Count cells; a place chunk gets 15 cells, indices 0 to 14, and
        ''' a layout with no fields gets an empty row because the loop from 1 to 0 never runs. Marks
        ''' the chunk dirty, which is why CitiesDataBaseRead clears dirty after loading the user
        ''' file.
        ''' </summary>
        Public Sub lineAdd()
            Dim NewLine As List(Of String)
            Dim maxFields, i As Integer

            ' The constructor always sets header, so this exit is only reached if a caller has
            ' cleared it; no row is added then.
            If (Information.IsNothing(header)) Then
                Exit Sub
            End If

            maxFields = header.fields.Count

            NewLine = New List(Of String)

            For i = 1 To maxFields
                NewLine.Add("")
            Next

            ' The row list is created on the first add, not in the constructor.
            If Information.IsNothing(lines) Then
                lines = New List(Of List(Of String))
            End If

            lines.Add(NewLine)

            dirty = True
        End Sub

        ''' <summary>
        ''' Writes one cell and marks the chunk dirty; a missing row list, a row past the end or a
        ''' column past that row's width is ignored without error and leaves dirty unchanged. Only
        ''' the upper bounds are checked, so row and column must not be negative.
        ''' </summary>
        Public Sub SetCell(row As Integer, column As Integer, text As String)
            If Information.IsNothing(lines) Then
                Exit Sub
            End If

            ' Rows are 0-based: with 3 rows, row 3 is already past the end and the call does
            ' nothing.
            If row > lines.Count - 1 Then
                Exit Sub
            End If

            If column > lines.Item(row).Count - 1 Then
                Exit Sub
            End If

            lines.Item(row).Item(column) = text

            dirty = True
        End Sub

        ''' <summary>
        ''' Targets the last row, the one lineAdd has just appended, so a caller can add a row and
        ''' fill it without tracking its index; does nothing when there are no rows.
        ''' </summary>
        Public Sub SetCell(column As Integer, text As String)
            Dim row As Integer

            If Information.IsNothing(lines) Then
                Exit Sub
            End If

            If lines.Count = 0 Then
                Exit Sub
            End If

            row = lines.Count - 1

            If column > lines.Item(row).Count - 1 Then
                Exit Sub
            End If

            lines.Item(row).Item(column) = text

            dirty = True
        End Sub

        ''' <summary>
        ''' Saves to the chunk's own fileName and then clears dirty; a chunk without a file name
        ''' returns early and stays dirty. If CopyToDisk throws, the exception passes through before
        ''' dirty is cleared, so the chunk stays marked as changed.
        ''' </summary>
        Public Sub updateToDisk()
            If Len(fileName) = 0 Then
                Exit Sub
            End If

            CopyToDisk(fileName)

            dirty = False

        End Sub
        ''' <summary>
        ''' Overwrites thisFilename with one header line of fieldIDs followed by one line per row,
        ''' cells joined by commas as they stand, with no quoting. The header width is taken from
        ''' the first row, so the chunk needs at least one row: with lines Nothing or empty the
        ''' indexing throws, the file is left empty, the Finally block closes it and the exception
        ''' reaches the caller.
        ''' </summary>
        Public Sub CopyToDisk(thisFilename As String)
            Dim f As System.IO.StreamWriter
            Dim fileLine As String
            Dim maxFields, maxLines, lineNumber, fieldNumber As Integer


            ' An empty name returns before any file is created or truncated.
            If Len(thisFilename) = 0 Then
                Exit Sub
            End If

            ' Created before the Try; a StreamWriter on a path truncates any existing file, so
            ' from here on the old content is gone even if writing fails.
            f = New StreamWriter(thisFilename)

            Try

                fileLine = ""
                ' lineNumber is still 0 here, so this reads the width of the first row. The loop
                ' stops one short of the last index: with 15 cells maxFields is 13, fields 0 to 13
                ' get a trailing comma, and on exit fieldNumber is 14, the last field, written
                ' just below without one.
                maxFields = lines.Item(lineNumber).Count - 2
                For fieldNumber = 0 To maxFields
                    fileLine = fileLine & header.fields.Item(fieldNumber).fieldID & ","
                Next
                fileLine = fileLine & header.fields.Item(fieldNumber).fieldID

                f.WriteLine(fileLine)

                ' Each row uses its own width, so a row shorter than the header writes a shorter
                ' line.
                maxLines = lines.Count - 1
                For lineNumber = 0 To maxLines
                    fileLine = ""
                    ' Same trick as for the header; a row with no cells makes maxFields -2, the
                    ' loop is skipped, fieldNumber is left at 0 and reading that cell throws.
                    maxFields = lines.Item(lineNumber).Count - 2

                    For fieldNumber = 0 To maxFields
                        fileLine = fileLine & lines.Item(lineNumber).Item(fieldNumber) & ","
                    Next

                    fileLine = fileLine & lines.Item(lineNumber).Item(fieldNumber)

                    f.WriteLine(fileLine)

                Next

            Finally
                ' Disposing flushes the buffered lines and closes the file, also when a row throws
                ' midway, so the lines written before the error stay in the file.
                If f IsNot Nothing Then
                    f.Dispose()
                End If

            End Try

        End Sub

    End Class

    ''' <summary>
    ''' Builds the ordered column list for one record type. The list order is the cell order of
    ''' every row in a chunk, so inserting or removing a place or departement field here shifts the
    ''' fixed column numbers used by CitiesDataBaseRead, FindMatchingDepartementAndRegion,
    ''' FindMatchingCities, CityFormatString and the serialization routines.
    ''' </summary>
    Public Class headerLine
        Public headerType As Integer
        Public fields As List(Of fieldItem)

        Public Sub New(headerType As Integer)
            Me.headerType = headerType
            fields = New List(Of fieldItem)

            Select Case headerType

                ' Birth and baptism acts share this layout. Titles are read from modLanguages when
                ' the header is built, so a header keeps the texts in force when its chunk was
                ' created.
                Case HEADERTYPE_BIRTH_ACT, HEADERTYPE_BAPTISM_ACT
                    fields.Add(New fieldItem("", modLanguages.apiMessages_54))      'Citation
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1552))    'Processing
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1553))    'Basic completion
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1156))    'Ctrl and verification
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1554))    'Header indexation
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1065))    'Identification
                    ' Here the event type is given VIEWLEVEL_SIMPLIFIED through the five-argument
                    ' form; the wedding and death layouts use the three-argument form for the same
                    ' field, which keeps the CONDENSED default.
                    fields.Add(New fieldItem("", "", modLanguages.apiMessages_327, DATATYPE_PLACEPOINTER, VIEWLEVEL_SIMPLIFIED)) 'Event type
                    fields.Add(New fieldItem("", modLanguages.apiMessages_325))    'Drawing id
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1555))    'Event parents
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1556))    'Event attendants

                    'Event date - main
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1557, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1557, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1557, modLanguages.apiMessages_1558, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_CONDENSED))  'Uncertain date

                    ' A group is a run of consecutive fields sharing one category string; view
                    ' levels differ from field to field inside a group, from CONDENSED down to
                    ' ALL.
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1559, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1559, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1559, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1559, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1559, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1559, modLanguages.apiMessages_1563, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1559, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1559, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_DETAILED))

                    fields.Add(New fieldItem("", modLanguages.apiMessages_1564, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1564, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1564, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1564, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1564, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1564, modLanguages.apiMessages_1565, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1564, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1564, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_DETAILED))

                    'Event date - detail - actual date
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1566, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1566, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1566, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1566, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1566, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1566, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1566, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_ALL))

                    'Event date - detail - reference to church event
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1567, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1567, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1567, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1567, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1567, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1567, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1567, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_ALL))

                    ' Fields in this group all carry DATATYPE_EXPANDABLELIST, alone or combined
                    ' with YESNOUNKNOWN (giving 6) or PLACEPOINTER (giving 5).
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_154, DATATYPE_EXPANDABLELIST, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_194, DATATYPE_EXPANDABLELIST, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_1558, DATATYPE_EXPANDABLELIST Or DATATYPE_YESNOUNKNOWN, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_1560, DATATYPE_EXPANDABLELIST, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_1561, DATATYPE_EXPANDABLELIST, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_1562, DATATYPE_EXPANDABLELIST Or DATATYPE_YESNOUNKNOWN, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_78, DATATYPE_EXPANDABLELIST Or DATATYPE_PLACEPOINTER, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_325, DATATYPE_EXPANDABLELIST, VIEWLEVEL_ALL))

                    'Event place
                    'Place selector assisted
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1569, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1569, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1569, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1569, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1569, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1569, modLanguages.apiMessages_1563, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1569, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1569, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_ALL))

                    'Place is mapped to
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1570, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1570, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1570, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1570, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1570, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1570, modLanguages.apiMessages_1563, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1570, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1570, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_ALL))

                    'Place is startimg at
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1571, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1571, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1571, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1571, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1571, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1571, modLanguages.apiMessages_1563, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1571, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1571, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_ALL))
                    'Place is found at
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1572, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1572, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1572, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1572, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1572, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1572, modLanguages.apiMessages_1563, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1572, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_ALL))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1572, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_ALL))

                ' Wedding acts have their own layout: nine single leading columns, including one
                ' for several event dates, then a group per spouse and per parent, an expandable
                ' group of eight, and a last group of six sharing one category.
                Case HEADERTYPE_WEDDING_ACT
                    fields.Add(New fieldItem("", modLanguages.apiMessages_54))      'Citation
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1552))    'Processing
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1553))    'Basic completion
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1156))    'Ctrl and verification
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1554))    'Header indexation
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1065))    'Identification
                    ' The event type uses the three-argument form here, so it stays at the
                    ' CONDENSED default.
                    fields.Add(New fieldItem("", modLanguages.apiMessages_327, DATATYPE_PLACEPOINTER))    'Event type
                    fields.Add(New fieldItem("", modLanguages.apiMessages_325))    'Drawing id
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1573)) 'Event date (multiple)

                    'Husband lastname/firstname
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1574, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1574, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1574, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1574, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1574, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1574, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1574, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1574, modLanguages.apiMessages_1575, DATATYPE_EXPANDABLELIST, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1574, modLanguages.apiMessages_1576, DATATYPE_EXPANDABLELIST, VIEWLEVEL_SIMPLIFIED))

                    'Husband father lastname/firstname
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1577, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1577, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1577, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1577, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1577, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1577, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1577, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1577, modLanguages.apiMessages_1578, DATATYPE_EXPANDABLELIST, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1577, modLanguages.apiMessages_1579, DATATYPE_EXPANDABLELIST, VIEWLEVEL_SIMPLIFIED))

                    'Husband mother lastname
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1580, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1580, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1580, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1580, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1580, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1580, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1580, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1580, modLanguages.apiMessages_1563, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_SIMPLIFIED))
                    'Wife lastname/firstname
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1581, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1581, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1581, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1581, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1581, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1581, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1581, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1581, modLanguages.apiMessages_1565, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_SIMPLIFIED))
                    'Wife father lastname/firstname
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1582, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1582, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1582, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1582, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1582, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1582, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1582, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1582, modLanguages.apiMessages_1563, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_SIMPLIFIED))
                    'Wife mother lastname
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1583, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1583, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1583, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1583, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1583, modLanguages.apiMessages_1562, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1583, modLanguages.apiMessages_78, DATATYPE_PLACEPOINTER, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1583, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1583, modLanguages.apiMessages_1565, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_SIMPLIFIED))

                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_154, DATATYPE_EXPANDABLELIST, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_194, DATATYPE_EXPANDABLELIST, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_1560, DATATYPE_EXPANDABLELIST, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_1561, DATATYPE_EXPANDABLELIST, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_1562, DATATYPE_EXPANDABLELIST Or DATATYPE_YESNOUNKNOWN, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_78, DATATYPE_EXPANDABLELIST Or DATATYPE_PLACEPOINTER, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_325, DATATYPE_EXPANDABLELIST, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_1558, DATATYPE_EXPANDABLELIST Or DATATYPE_YESNOUNKNOWN, VIEWLEVEL_SIMPLIFIED))

                    fields.Add(New fieldItem("", modLanguages.apiMessages_312, modLanguages.apiMessages_1584, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_CONDENSED))  'Uncertainty
                    fields.Add(New fieldItem("", modLanguages.apiMessages_312, modLanguages.apiMessages_1055, DATATYPE_STRING, VIEWLEVEL_CONDENSED))     'Event description
                    fields.Add(New fieldItem("", modLanguages.apiMessages_312, modLanguages.apiMessages_1585, DATATYPE_STRING, VIEWLEVEL_CONDENSED))     'Witness 1
                    fields.Add(New fieldItem("", modLanguages.apiMessages_312, modLanguages.apiMessages_1586, DATATYPE_STRING, VIEWLEVEL_CONDENSED))     'Witness 2
                    fields.Add(New fieldItem("", modLanguages.apiMessages_312, modLanguages.apiMessages_327, DATATYPE_PLACEPOINTER, VIEWLEVEL_CONDENSED)) 'Event type
                    fields.Add(New fieldItem("", modLanguages.apiMessages_312, modLanguages.apiMessages_325, DATATYPE_STRING, VIEWLEVEL_CONDENSED))     'Drawing id

                ' Death acts: ten single leading columns, then four five-field groups and a
                ' closing expandable group of six fields.
                Case HEADERTYPE_DEATH_ACT
                    fields.Add(New fieldItem("", modLanguages.apiMessages_54))      'Citation
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1552))    'Processing
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1553))    'Basic completion
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1156))    'Ctrl and verification
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1554))    'Header indexation
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1065))    'Identification
                    fields.Add(New fieldItem("", modLanguages.apiMessages_327, DATATYPE_PLACEPOINTER))    'Event type
                    fields.Add(New fieldItem("", modLanguages.apiMessages_325))    'Drawing id
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1587))    'Event description
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1588))    'Event witnesses

                    'Deceased Lastname/firstname/age
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1589, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1589, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1589, modLanguages.apiMessages_1558, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1589, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1589, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))

                    'Deceased Marital status
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1590, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1590, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1590, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1590, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1590, modLanguages.apiMessages_1563, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_CONDENSED))

                    fields.Add(New fieldItem("", modLanguages.apiMessages_1559, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1559, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1559, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1559, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1559, modLanguages.apiMessages_1563, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_CONDENSED))

                    fields.Add(New fieldItem("", modLanguages.apiMessages_1564, modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1564, modLanguages.apiMessages_194, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1564, modLanguages.apiMessages_1560, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1564, modLanguages.apiMessages_1561, DATATYPE_STRING, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1564, modLanguages.apiMessages_1563, DATATYPE_YESNOUNKNOWN, VIEWLEVEL_CONDENSED))

                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_154, DATATYPE_EXPANDABLELIST, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_194, DATATYPE_EXPANDABLELIST, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_1560, DATATYPE_EXPANDABLELIST, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_1561, DATATYPE_EXPANDABLELIST, VIEWLEVEL_SIMPLIFIED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_1563, DATATYPE_EXPANDABLELIST Or DATATYPE_YESNOUNKNOWN, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1568, modLanguages.apiMessages_1558, DATATYPE_EXPANDABLELIST Or DATATYPE_YESNOUNKNOWN, VIEWLEVEL_CONDENSED))

                ' Place rows: columns 0 to 4 form one group with no fieldIDs, 5 to 12 carry the
                ' city, zip, code, departement name, region, country and GPS tags, 13 is an
                ' untagged single column and 14 the normalized name, which has neither category
                ' nor title. The loaders, FindMatchingCities, CityFormatString and the
                ' serialization routines all rely on these positions.
                Case HEADERTYPE_PLACE
                    'Reference place dept
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1591, modLanguages.apiMessages_71, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1591, modLanguages.apiMessages_72, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1591, modLanguages.apiMessages_73, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1591, modLanguages.apiMessages_74, DATATYPE_STRING, VIEWLEVEL_DETAILED))
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1591, modLanguages.apiMessages_75, DATATYPE_STRING, VIEWLEVEL_DETAILED))

                    'Reference place city name
                    fields.Add(New fieldItem(DATATAG_CITYNAME, modLanguages.apiMessages_1592, modLanguages.apiMessages_71, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem(DATATAG_CITYZIP, modLanguages.apiMessages_1592, modLanguages.apiMessages_72, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    ' CITY.CODE sits at column 7; CitySerializedToDB takes it from the last field
                    ' of the serialized string.
                    fields.Add(New fieldItem(DATATAG_CITYCODE, modLanguages.apiMessages_1592, modLanguages.apiMessages_1184, DATATYPE_STRING, VIEWLEVEL_DETAILED))  'Code (baseID)
                    ' Column 8 has the DEPT.NAME tag; CitiesDataBaseRead fills it from
                    ' FindMatchingDepartementAndRegion, which yields the departement name when the
                    ' code is found and the code itself otherwise.
                    fields.Add(New fieldItem(DATATAG_DEPTNAME, modLanguages.apiMessages_1592, modLanguages.apiMessages_73, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem(DATATAG_REGIONNAME, modLanguages.apiMessages_1592, modLanguages.apiMessages_74, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    fields.Add(New fieldItem(DATATAG_COUNTRYNAME, modLanguages.apiMessages_1592, modLanguages.apiMessages_75, DATATYPE_STRING, VIEWLEVEL_CONDENSED))
                    ' Latitude is column 11 and longitude column 12; by default they are filled
                    ' from file columns 22 and 21, in that order.
                    fields.Add(New fieldItem(DATATAG_GPSLAT, modLanguages.apiMessages_1593, modLanguages.apiMessages_76, DATATYPE_STRING, VIEWLEVEL_DETAILED))   'GPS LAT
                    fields.Add(New fieldItem(DATATAG_GPSLONG, modLanguages.apiMessages_1593, modLanguages.apiMessages_77, DATATYPE_STRING, VIEWLEVEL_DETAILED))   'GPS LONG

                    ' Column 13 has no fieldID; neither loader nor CitySerializedToDB writes it,
                    ' and CopyToDisk gives it an empty title.
                    fields.Add(New fieldItem("", modLanguages.apiMessages_1156))

                    'City normalized name
                    fields.Add(New fieldItem(DATATAG_CITYNORMALIZEDNAME, "", "", DATATYPE_STRING, VIEWLEVEL_ALL))   'City name (normalized)

                ' Departement rows have four columns, code 0, name 1, region 2 and country 3, the
                ' order CitiesDataBaseRead fills them in and FindMatchingDepartementAndRegion
                ' reads them back.
                Case HEADERTYPE_DEPT
                    fields.Add(New fieldItem(DATATAG_DEPTCODE, "", modLanguages.apiMessages_1594, DATATYPE_STRING, VIEWLEVEL_ALL)) 'Code
                    fields.Add(New fieldItem(DATATAG_DEPTNAME, "", modLanguages.apiMessages_154, DATATYPE_STRING, VIEWLEVEL_ALL)) 'Name
                    fields.Add(New fieldItem(DATATAG_REGIONNAME, "", modLanguages.apiMessages_74, DATATYPE_STRING, VIEWLEVEL_ALL)) 'Region
                    fields.Add(New fieldItem(DATATAG_COUNTRYNAME, "", modLanguages.apiMessages_75, DATATYPE_STRING, VIEWLEVEL_ALL)) 'Country

                ' Any other type leaves the list empty, and rows later added to such a chunk have
                ' no cells.
                Case Else

            End Select
        End Sub

    End Class

#Region "Departement and places"

    ''' <summary>
    ''' Replaced with new chunks on each CitiesDataBaseRead call; code still holding an earlier
    ''' reference keeps seeing the old rows.
    ''' </summary>
    Public cities As dataBaseChunk
    Public departements As dataBaseChunk
    ''' <summary>
    ''' The only chunk given a fileName (userCitiesDBFile), so it is the one updateToDisk can save;
    ''' it is created even when the file does not exist, with lines still Nothing.
    ''' </summary>
    Public userCities As dataBaseChunk
    Public userCitiesDBFile As String

    ''' <summary>
    ''' Loads the three place tables in a fixed order, departements, bundled cities, then user
    ''' cities, because each city row looks up its department code in departements while it is read.
    ''' Column positions start from the defaults below and are replaced by the position of any
    ''' recognised tag in the first stored line of a file, which is then dropped. The city index
    ''' variables are shared by the two city passes, so a tag missing from the user file keeps the
    ''' position found in the bundled one.
    ''' </summary>
    Public Sub CitiesDataBaseRead()
        Dim i As Integer
        Dim headerLine As Boolean

        ' totalLines counts stored rows and is therefore the index of the row being filled; a
        ' malformed line throws inside ReadFields before lineAdd, so it adds no row and does not
        ' advance the count.
        Dim totalLines As Integer

        'indexes in the departements file
        Dim idxCountryName As Integer = 1
        ' Positions here and below are 1-based, because i is incremented before it is compared;
        ' the default departement code, for instance, is the second file column.
        Dim idxRegName As Integer = 5
        Dim idxDeptName As Integer = 3
        Dim idxDeptCode As Integer = 2

        'indexes in the cities files
        Dim idxCityCountryName As Integer = 1
        ' Default city positions, also 1-based: with no recognised header the city name comes from
        ' the 7th file column and the zip code from the 10th.
        Dim idxCityDeptCode As Integer = 3  'index to DEPT.CODE field in db 
        Dim idxCityName As Integer = 7    'index to the CITY.NAME field in db
        Dim idxCityZipCode As Integer = 10   'index to the CITY.ZIP field in db 
        Dim idxCityCode As Integer = 12  'index to the CITY.CODE field in db
        Dim idxGPSLong As Integer = 21
        Dim idxGPSLat As Integer = 22
        Dim idxCityNameNormalized As Integer = 5
        'the user's file, written in the place layout, holds the departement and region names
        Dim idxCityDeptName, idxCityRegionName As Integer

        ChronoStart(10)
        ChpExtUtils.LogAddEntry("Setting up databases::start", 1)

        ' The chunks are rebuilt before any file is opened; if a resource file cannot be opened,
        ' TextFieldParser throws and the chunks not yet filled stay without rows.
        cities = New dataBaseChunk(HEADERTYPE_PLACE)
        userCities = New dataBaseChunk(HEADERTYPE_PLACE)
        departements = New dataBaseChunk(HEADERTYPE_DEPT)

        ' TotalFile is the departements file and CommuneFile the bundled cities file, both read
        ' from the resources folder under the application's startup path.
        Dim TotalFile As String = Application.StartupPath & "\resources\dbDepart.chp"
        Dim CommuneFile As String = Application.StartupPath & "\resources\dbPlaces.chp"

        userCitiesDBFile = Application.StartupPath & "\resources\usrCities.chp"

        '######  DEPARTEMENT LOADING
        'First we load the departements
        '=============================

        totalLines = 0

        Using departementTextParser As New TextFieldParser(TotalFile)
            departementTextParser.TextFieldType = FieldType.Delimited
            ' TextFieldParser keeps quoted fields together, so a comma inside quotes stays within
            ' its cell when reading.
            departementTextParser.SetDelimiters(",")

            headerLine = False
            ChpExtUtils.LogAddEntry("Setting up databases::read dept", 1)

            'Loop through all fields in the file. 
            'If any lines are corrupt, report an error and continue parsing. 
            While Not departementTextParser.EndOfData

                Try
                    Dim currentRow As String() = departementTextParser.ReadFields()
                    ' The row is added only after ReadFields succeeds, which keeps totalLines
                    ' equal to the index of this new row.
                    departements.lineAdd()

                    i = 0
                    For Each currentField As String In currentRow
                        i = i + 1

                        ' Tag detection runs only while totalLines is 0, i.e. on the first line
                        ' actually stored; a recognised tag moves that column's index to its own
                        ' position and flags the line as a header.
                        If (totalLines = 0) Then
                            Select Case Trim(currentField)
                                Case DATATAG_COUNTRYNAME
                                    idxCountryName = i
                                    headerLine = True
                                Case DATATAG_DEPTCODE
                                    idxDeptCode = i
                                    headerLine = True
                                Case DATATAG_DEPTNAME
                                    idxDeptName = i
                                    headerLine = True
                                Case DATATAG_REGIONNAME
                                    idxRegName = i
                                    headerLine = True
                            End Select
                        End If

                        ' Select Case takes the first matching case, so if two indexes hold the
                        ' same position the earlier case wins, and a file column matching none is
                        ' skipped. On the header line this copies the tag text into the row, which
                        ' is removed after the loop.
                        Select Case i
                            Case idxDeptCode
                                ' The row order of code, name, region and country is fixed by the
                                ' HEADERTYPE_DEPT layout; the file may hold these columns in any
                                ' order once its header names them.
                                departements.lines.Item(totalLines).Item(0) = Trim(currentField)
                            Case idxDeptName
                                departements.lines.Item(totalLines).Item(1) = Trim(currentField)
                            Case idxRegName
                                departements.lines.Item(totalLines).Item(2) = Trim(currentField)
                            Case idxCountryName
                                departements.lines.Item(totalLines).Item(3) = Trim(currentField)
                        End Select

                    Next

                    totalLines = totalLines + 1

                Catch ex As MalformedLineException
                    ' A malformed line is only reported on the console; parsing carries on with
                    ' the next line.
                    Console.WriteLine("CitiesDataBaseRead::Line " & ex.Message & "is not valid and will be skipped.")
                End Try
            End While

            ' Drops the first stored line when it carried at least one known tag; when none
            ' matched it stays as data read with the default positions.
            If headerLine Then departements.lines.RemoveAt(0)

        End Using

        '######  LOADING CITIES
        'Now will parse cities - file structure:
        '-----------------------
        totalLines = 0

        Using f2 As New TextFieldParser(CommuneFile)
            Dim result() As String

            ChpExtUtils.LogAddEntry("Setting up databases::reading cities", 1)

            f2.TextFieldType = FieldType.Delimited
            f2.SetDelimiters(",")

            headerLine = False

            While Not f2.EndOfData
                Try
                    Dim currentRow As String() = f2.ReadFields()
                    cities.lineAdd()

                    i = 0
                    ' Every row starts with the default country so the department lookup below has
                    ' one to compare; a country column placed before the department code
                    ' overwrites it in time for the lookup.
                    cities.lines.Item(totalLines).Item(10) = DEFAULTCONTRY

                    For Each currentField As String In currentRow
                        i = i + 1

                        If (totalLines = 0) Then 'if this is the first line
                            'need to get the local string from the code
                            'This allows non standard ./chp20162 table and a bit more protability with
                            'possible changes.
                            Select Case Trim(currentField)
                                Case DATATAG_CITYNAME
                                    idxCityName = i
                                    headerLine = True
                                Case DATATAG_CITYCODE
                                    idxCityCode = i
                                    headerLine = True
                                Case DATATAG_DEPTCODE
                                    idxCityDeptCode = i
                                    headerLine = True
                                Case DATATAG_GPSLONG
                                    idxGPSLong = i
                                    headerLine = True
                                Case DATATAG_CITYZIP
                                    idxCityZipCode = i
                                    headerLine = True
                                Case DATATAG_CITYNORMALIZEDNAME
                                    idxCityNameNormalized = i
                                    headerLine = True
                                Case DATATAG_COUNTRYNAME
                                    idxCityCountryName = i
                                    headerLine = True
                            End Select
                        End If

                        Select Case i

                            Case idxCityCountryName
                                cities.lines.Item(totalLines).Item(10) = Trim(currentField)

                            Case idxCityDeptCode
                                ' The lookup uses whatever country column 10 holds at this point,
                                ' so it sees the file's own country only when that column comes
                                ' first, as with the defaults 1 and 3. On the header line the tag
                                ' text itself is looked up and the result is dropped with that
                                ' line.
                                result = FindMatchingDepartementAndRegion(departements, Trim(currentField), cities.lines.Item(totalLines).Item(10))

                                ' Column 8 receives the departement name when a match is found and
                                ' the trimmed code otherwise; column 9 receives the region, or an
                                ' empty string on no match.
                                cities.lines.Item(totalLines).Item(8) = result(0)   'Dept CODE
                                cities.lines.Item(totalLines).Item(9) = result(1)   'region name

                            Case idxCityName
                                cities.lines.Item(totalLines).Item(5) = Trim(currentField)

                            Case idxCityZipCode
                                cities.lines.Item(totalLines).Item(6) = Trim(currentField)

                            Case idxCityCode
                                cities.lines.Item(totalLines).Item(7) = Trim(currentField)

                            Case idxGPSLong
                                cities.lines.Item(totalLines).Item(12) = Trim(currentField)

                            Case idxGPSLat
                                cities.lines.Item(totalLines).Item(11) = Trim(currentField)

                            Case idxCityNameNormalized
                                cities.lines.Item(totalLines).Item(14) = Trim(currentField)

                        End Select
                    Next
                    totalLines = totalLines + 1

                Catch ex As MalformedLineException
                    Console.WriteLine("CitiesDataBaseRead::Line " & ex.Message & "is not valid and will be skipped.")
                End Try
            End While

            If headerLine Then cities.lines.RemoveAt(0)

        End Using

        ' Set even when the file does not exist yet, so once rows are added updateToDisk writes
        ' them to this path.
        userCities.fileName = userCitiesDBFile
        '######  LOADING USER CITIES
        If (Dir(userCitiesDBFile) <> vbNullString) Then
            ' Reached only when Dir finds the file; otherwise userCities keeps lines as Nothing.
            totalLines = 0

            Using f2 As New TextFieldParser(userCitiesDBFile)
                Dim result() As String

                f2.TextFieldType = FieldType.Delimited
                f2.SetDelimiters(",")

                headerLine = False

                While Not f2.EndOfData
                    Try
                        Dim currentRow As String() = f2.ReadFields()
                        userCities.lineAdd()

                        i = 0
                        userCities.lines.Item(totalLines).Item(10) = DEFAULTCONTRY

                        For Each currentField As String In currentRow
                            i = i + 1

                            ' A file written by CopyToDisk starts with the place fieldIDs, so
                            ' CITY.NAME is found at position 6 and CITY.ZIP at 7, which land in
                            ' row columns 5 and 6 after the 1-based shift; the empty titles of
                            ' untagged columns match no tag.
                            If (totalLines = 0) Then 'if this is the first line
                                'need to get the local string from the code
                                'This allows non standard ./chp20162 table and a bit more protability with
                                'possible changes.
                                Select Case Trim(currentField)
                                    Case DATATAG_CITYNAME
                                        idxCityName = i
                                        headerLine = True
                                    Case DATATAG_CITYCODE
                                        idxCityCode = i
                                        headerLine = True
                                    ' DEPT.CODE is not among the place fieldIDs, so for a file
                                    ' saved by CopyToDisk idxCityDeptCode keeps the value left by
                                    ' the bundled cities pass.
                                    Case DATATAG_DEPTCODE
                                        idxCityDeptCode = i
                                        headerLine = True
                                    Case DATATAG_DEPTNAME
                                        idxCityDeptName = i
                                        headerLine = True
                                    Case DATATAG_REGIONNAME
                                        idxCityRegionName = i
                                        headerLine = True
                                    Case DATATAG_GPSLONG
                                        idxGPSLong = i
                                        headerLine = True
                                    Case DATATAG_CITYZIP
                                        idxCityZipCode = i
                                        headerLine = True
                                    Case DATATAG_CITYNORMALIZEDNAME
                                        idxCityNameNormalized = i
                                        headerLine = True
                                    Case DATATAG_COUNTRYNAME
                                        idxCityCountryName = i
                                        headerLine = True
                                    Case DATATAG_GPSLAT
                                        idxGPSLat = i
                                        headerLine = True
                                End Select
                            End If

                            Select Case i

                                Case idxCityCountryName
                                    userCities.lines.Item(totalLines).Item(10) = Trim(currentField)

                                ' When department code, DEPT.NAME and REGION.NAME are all present,
                                ' columns 8 and 9 end up holding whichever value comes last in
                                ' file column order.
                                Case idxCityDeptCode
                                    result = FindMatchingDepartementAndRegion(departements, Trim(currentField), userCities.lines.Item(totalLines).Item(10))

                                    userCities.lines.Item(totalLines).Item(8) = result(0)   'Dept CODE
                                    userCities.lines.Item(totalLines).Item(9) = result(1)   'region name

                                ' idxCityDeptName and idxCityRegionName start at 0, which no
                                ' 1-based position matches, so these cases act only when the
                                ' header names those tags.
                                Case idxCityDeptName
                                    userCities.lines.Item(totalLines).Item(8) = Trim(currentField)

                                Case idxCityRegionName
                                    userCities.lines.Item(totalLines).Item(9) = Trim(currentField)

                                Case idxCityName
                                    userCities.lines.Item(totalLines).Item(5) = Trim(currentField)

                                Case idxCityZipCode
                                    userCities.lines.Item(totalLines).Item(6) = Trim(currentField)

                                Case idxCityCode
                                    userCities.lines.Item(totalLines).Item(7) = Trim(currentField)

                                Case idxGPSLong
                                    userCities.lines.Item(totalLines).Item(12) = Trim(currentField)

                                Case idxGPSLat
                                    userCities.lines.Item(totalLines).Item(11) = Trim(currentField)

                                Case idxCityNameNormalized
                                    userCities.lines.Item(totalLines).Item(14) = Trim(currentField)

                            End Select
                        Next
                        totalLines = totalLines + 1

                    Catch ex As MalformedLineException
                        Console.WriteLine("CitiesDataBaseRead::Line " & ex.Message & " is not valid and will be skipped.")
                        ChpExtUtils.LogAddEntry("CitiesDataBaseRead::Line " & ex.Message & " is not valid and will be skipped.", 1)

                    Catch ex As Exception
                        ' Any other error is written to the log and reading continues with the
                        ' next line.
                        ChpExtUtils.LogAddEntry("CitiesDataBaseRead::ERROR " & ex.Message, 1)
                    End Try
                End While

                If headerLine Then userCities.lines.RemoveAt(0)

                ' lineAdd and the cell writes set dirty while loading; clearing it marks the table
                ' just read as matching the file.
                userCities.dirty = False

            End Using
        End If


    End Sub

    ''' <summary>
    ''' Points the shared connection at the per-user copy of chp20162.mdb and, only when that copy
    ''' does not exist yet, copies the bundled database there and fills it from registry project
    ''' entries: projects rows for linked transcriptions and RTF metadata, one medias row per
    ''' project, then its markers and backup markers. An existing copy is left untouched and the
    ''' connection is not opened. The vocabulary database is copied separately when missing.
    ''' </summary>
    Public Sub DatabaseUpgrade()
        Dim i As Integer
        Dim DBTag As String
        Dim dbFi As FileInfo
        Dim connx As String = ""
        Dim dbInkEstimatorSetting As String

        Dim fileKey, fileName As String

        ChpExtUtils.LogAddEntry("Upgrading database: START", 1)

        DBTag = ""

        ' The command stays Nothing when the database already exists: dbFindMatchingCities makes its own.
        dbCitiesCommand = Nothing
        dbCitiesConnection = Nothing

        'we try to hide DB location from standard user 
        dbMainPath = GetDataBasePath() & "\chp20162.mdb"

        ' Jet 4.0 OLE DB provider on the .mdb file; the connection object is built on every call,
        ' opened below only on first setup, and opened again later by dbFindMatchingCities when
        ' needed.
        connx = "Provider=Microsoft.Jet.OLEDB.4.0;" &
                "Data Source=" & dbMainPath & ";"
        dbCitiesConnection = New OleDbConnection
        dbCitiesConnection.ConnectionString = connx

        If (Not File.Exists(dbMainPath)) Then
            'we copy the embedded dbs to a user specific location

            'we add a 'tag' field to help for data tracking
            ChpExtUtils.LogAddEntry("Setting up databases::new database", 1)

            ' The bundled file's creation time yields DBTag as BASE, the year, @, the day of the
            ' year, @ and the long time string, e.g. a file created on the 35th day gives BASE
            ' then the year then @35@ and the time; in this method the tag is only written to the
            ' log.
            dbFi = New FileInfo(Application.StartupPath() & "\Resources\chp20162.mdb")

            DBTag = "BASE" & dbFi.CreationTime.Year.ToString() & "@" & dbFi.CreationTime.DayOfYear.ToString() _
                        & "@" & dbFi.CreationTime.ToLongTimeString

            ChpExtUtils.LogAddEntry("Setting up databases::dbTag=" & DBTag & " copy " & Application.StartupPath & "\Resources\chp20162.mdb -> " & dbMainPath, 1)

            ' File.Copy does not create folders and throws if the target exists, so the folder is
            ' ensured first and the File.Exists test above keeps the copy from ever meeting an
            ' existing file.
            AssumePathExists(GetDataBasePath() & "\")
            File.Copy(Application.StartupPath & "\Resources\chp20162.mdb", dbMainPath)

            ChpExtUtils.LogAddEntry("Setting up databases::copy effective", 1)

            Console.WriteLine("Database:" & dbMainPath)

            ChpExtUtils.LogAddEntry("Setting up databases::strConn=" & connx, 1)
            ' Opened only on this first-setup path; every SQL statement below runs through this
            ' one connection and command.
            dbCitiesConnection.Open()

            dbCitiesCommand = New OleDbCommand()
            dbCitiesCommand.Connection = dbCitiesConnection
            dbCitiesCommand.CommandType = CommandType.Text

            'Importing project data
            ' just opening the associated transcriptoon is enough fo creating the projects table

            Dim allProjectsOk As Boolean = False
            Dim currentProjectID As Integer = 1

            Dim currentProjectID_txt, currentProjectKey, currentProjectLastTranscriptionFile, currentProjectKeyPath As String

            Dim SQL As String = ""
            Dim allLinkedTranscriptionFiles As List(Of String)
            Dim allProcessedFiles As New List(Of String)
            Dim foundProjectName As String

            Dim basicMarkSet() As markerItem
            Dim basicMarkSetSqlSet As String
            Dim basicMarkSetSqlInsertKey As String

            Dim dbReader As OleDbDataReader
            Dim foundMediaKey As Integer = 1

            ' projects table
            ' ChampID , projectLastTranscriptionFile, projectKey, projectKeyPath
            While allProjectsOk = False
                ' Project keys are numbered from 1 and padded to six digits, so the first key read
                ' is media\000001, then media\000002.
                currentProjectID_txt = Format(currentProjectID, "000000")
                currentProjectKeyPath = "HKEY_CURRENT_USER\Software\Champollion\media\" & currentProjectID_txt
                currentProjectKey = CStr(Registry.GetValue(currentProjectKeyPath, "file", ""))
                ' Incremented before the value is tested, so when the loop ends it is one past the
                ' last key read.
                currentProjectID = currentProjectID + 1

                ' A missing key or a missing "file" value compares equal to "" and ends the scan,
                ' so entries numbered after a gap are never imported.
                If (currentProjectKey = "") Then
                    'since the registry is normally written in a linear order
                    ' this should be triggered when we reach the last project
                    allProjectsOk = True 'in that case nothing more to do
                Else
                    ' A "<free>" entry is skipped entirely: no transcriptions, media row or
                    ' markers are imported for it.
                    If (currentProjectKey = "<free>") Then
                        'deleted project, not a problem
                    Else

                        'we then try to get all the transcription files linked to the project
                        ' note: there may be more than just one , but not possible to read the backup transcription
                        allLinkedTranscriptionFiles = FindAllLinkedTranscriptions(currentProjectKey, Nothing)

                        ' A Nothing result skips straight to the media import for this project.
                        If (Not IsNothing(allLinkedTranscriptionFiles)) Then
                            For Each foundTranscription As String In allLinkedTranscriptionFiles
                                'we try to find a projectID in the metadata
                                If allProcessedFiles.IndexOf(foundTranscription) = -1 Then
                                    ' allProcessedFiles spans all projects, so a transcription
                                    ' linked to several projects is handled once, under the first
                                    ' project that lists it.
                                    allProcessedFiles.Add(foundTranscription)

                                    dbFi = New FileInfo(foundTranscription)

                                    ' A file that no longer exists is still recorded as processed
                                    ' but produces no rows.
                                    If (dbFi.Exists) Then
                                        Console.WriteLine("Analysing project:{0}", dbFi.FullName)

                                        ' Only RTF files are opened for metadata; every existing
                                        ' file, RTF or not, still gets the textFile row below.
                                        If dbFi.Extension.ToUpper = ".RTF" Then
                                            'we examine possible metadata

                                            Using RTFDoc As New RichTextBoxExtended
                                                Dim foundMetaData() As String
                                                Dim docBuffer As String
                                                Dim curChar As Integer
                                                Dim foundProjects As Integer
                                                Dim foundProjectIdx As Integer

                                                RTFDoc.loadFileSplitMetaData(dbFi.FullName)
                                                If (Len(RTFDoc.metaData) > 0) Then

                                                    docBuffer = ""
                                                    ' The metadata is hexadecimal text, two digits per
                                                    ' character, so the loop steps by 2 and Val("&h" &
                                                    ' pair) gives each character code, e.g. the pair
                                                    ' "41" gives 65 and Chr(65).
                                                    If (IsValidHexaBuffer(RTFDoc.metaData)) Then

                                                        For curChar = 1 To Len(RTFDoc.metaData) Step 2
                                                            docBuffer = docBuffer & CStr(Chr(CInt(Val("&h" & Mid(RTFDoc.metaData, curChar, 2)))))
                                                        Next

                                                        ' The decoded fields are separated by Chr(8), the
                                                        ' same separator used for serialized places.
                                                        foundMetaData = docBuffer.Split(Chr(8))
                                                        Console.WriteLine(vbTab & "Found {0} fields in metadata", foundMetaData.Count)

                                                        ' The first field is a count; the two values
                                                        ' inserted below are read at count * 22 + 1 and the
                                                        ' index after it, so a count of 2 reads fields 45
                                                        ' and 46. An index past the end of foundMetaData
                                                        ' throws, and nothing in this method catches it.
                                                        foundProjects = CInt(Val(foundMetaData(0)))

                                                        'the project file attached to
                                                        'not this file!

                                                        foundProjectIdx = foundProjects * 22 + 1

                                                        ' This insert and the textFile insert below create
                                                        ' two separate projects rows; each value is quoted
                                                        ' after SQLFieldFormat doubles its apostrophes.
                                                        SQL = "INSERT INTO projects (documentType,documentsHistoricalDate) VALUES ("
                                                        SQL = SQL & "'" & SQLFieldFormat(foundMetaData(foundProjectIdx)) & "',"
                                                        SQL = SQL & "'" & SQLFieldFormat(foundMetaData(foundProjectIdx + 1)) & "')"

                                                        dbCitiesCommand.CommandType = CommandType.Text
                                                        dbCitiesCommand.CommandText = SQL
                                                        dbCitiesCommand.ExecuteNonQuery()

                                                    Else
                                                        Console.WriteLine("Warning: invalid metadata detected")
                                                    End If

                                                End If

                                            End Using


                                        End If

                                        ' Only textFile is given in this row, once for every
                                        ' existing transcription file.
                                        SQL = "INSERT INTO projects (textFile) VALUES ('" & SQLFieldFormat(foundTranscription) & "')"

                                        dbCitiesCommand.CommandType = CommandType.Text
                                        dbCitiesCommand.CommandText = SQL
                                        dbCitiesCommand.ExecuteNonQuery()

                                    End If
                                End If
                            Next
                        End If


                        'we find out the backup
                        currentProjectLastTranscriptionFile = CStr(Registry.GetValue(currentProjectKeyPath, "backup", ""))

                        'we find out if the project embedes Ink factors through 16 parameters
                        dbInkEstimatorSetting = ""
                        ' Reads 17 registry values, Advanced_Ink_Parameter_00 to
                        ' Advanced_Ink_Parameter_16, falling back to INKESTIMATORDEFAULT(i); each
                        ' is written in hexadecimal followed by a space, e.g. 255 gives "FF ", so
                        ' the string holds only hex digits and spaces and goes into the SQL
                        ' without SQLFieldFormat.
                        For i = 0 To 16
                            'we translate the values detemined when opening the file in each Advanced ink parameters
                            dbInkEstimatorSetting = dbInkEstimatorSetting & Hex(Registry.GetValue(currentProjectKeyPath, "Advanced_Ink_Parameter_" & Format(i, "00"), modMain.INKESTIMATORDEFAULT(i))) & " "
                        Next i

                        'we store the project file into the projects list
                        SQL = "INSERT INTO medias (mediaName,backMediaName,inkEstimatorSettings) VALUES ("
                        SQL = SQL & "'" & SQLFieldFormat(currentProjectKey) & "',"
                        SQL = SQL & "'" & SQLFieldFormat(currentProjectLastTranscriptionFile) & "',"
                        SQL = SQL & "'" & dbInkEstimatorSetting & "')"

                        dbCitiesCommand.CommandType = CommandType.Text
                        dbCitiesCommand.CommandText = SQL
                        dbCitiesCommand.ExecuteNonQuery()

                        'now we relate the registryfile and the filename to get a project name
                        ' this assumes that the project file does not change from an import to another

                        'We store the local parameters linked to each media
                        foundProjectName = ""
                        ' RetrieveMarkerFile returns "" or "*" when there is no marker file to
                        ' read; either value skips the marker import for this project.
                        fileName = RetrieveMarkerFile(currentProjectKey, foundProjectName)
                        If (fileName <> "" And fileName <> "*") Then
                            dbFi = New FileInfo(fileName)
                            If (dbFi.Exists) Then
                                ' reading from project, then we can store it now
                                ReDim basicMarkSet(0)
                                ' The ReDim without Preserve discards markers read for the
                                ' previous project before this file is read.
                                MarkersReadFromFile(basicMarkSet, fileName, True)

                                'we need to get the first media ID of that project
                                dbCitiesCommand.CommandText = "SELECT mediaID FROM medias WHERE mediaName='" & SQLFieldFormat(currentProjectKey) & "'"
                                dbCitiesCommand.CommandType = CommandType.Text

                                ' Takes the first mediaID stored under this mediaName; when no row
                                ' is found, foundMediaKey keeps its previous value, which starts
                                ' at 1.
                                dbReader = dbCitiesCommand.ExecuteReader()
                                If (dbReader.HasRows) Then
                                    If dbReader.Read = True Then
                                        foundMediaKey = CInt(dbReader.Item(0))
                                    End If
                                End If
                                dbReader.Close()

                                If Not IsNothing(basicMarkSet) Then
                                    For Each markLine As markerItem In basicMarkSet

                                        ' Each marker becomes one markers row tied to the media
                                        ' found above; numbers go through Format with "0", text
                                        ' through SQLFieldFormat and colours through
                                        ' ColorSerializeHexa, and the closing 0 fills
                                        ' mrkIsBackupMarker for a regular marker.
                                        basicMarkSetSqlInsertKey = "INSERT INTO markers (mrkFromThisMedia,mrkText,mrkX,mrkY,mrkOffsetX,mrkOffsetY,mrkFont,mrkLinkedTo,mrkLineNumber,mrkTextColor,mrkFrameShape,mrkFrameWidth,mrkFrameColor,mrkBackGroundColor,mrkZoomMode,mrkIsBackupMarker) VALUES ("
                                        basicMarkSetSqlSet = basicMarkSetSqlInsertKey
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(foundMediaKey, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "'" & SQLFieldFormat(markLine.text) & "',"
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.location.X, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.location.Y, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.offset.X, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.offset.Y, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "'" & SQLFieldFormat(markLine.font.Name) & "',"
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "'" & SQLFieldFormat(markLine.linkedToTranscription) & "',"
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.isLineNumber, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "'" & ColorSerializeHexa(markLine.fontColor) & "',"
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.shape, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.lineWidth, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "'" & ColorSerializeHexa(markLine.lineColor) & "',"
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "'" & ColorSerializeHexa(markLine.backColor) & "',"
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.sizemode, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "0)"

                                        dbCitiesCommand.CommandType = CommandType.Text
                                        dbCitiesCommand.CommandText = basicMarkSetSqlSet
                                        dbCitiesCommand.ExecuteNonQuery()

                                    Next

                                End If
                            End If
                        End If


                        fileKey = ""
                        ' The backup marker file goes through the same steps as the regular one,
                        ' with its rows ending in 1 for mrkIsBackupMarker.
                        fileName = RetrieveMarkerBackupFile(currentProjectKey, fileKey)
                        If (fileName <> "" And fileName <> "*") Then
                            dbFi = New FileInfo(fileName)
                            If (dbFi.Exists) Then
                                ' reading from project, then we can store it now
                                ReDim basicMarkSet(0)
                                MarkersReadFromFile(basicMarkSet, fileName, True)

                                'we need to get the first media ID of that project
                                dbCitiesCommand.CommandText = "SELECT mediaID FROM medias WHERE mediaName='" & SQLFieldFormat(currentProjectKey) & "'"
                                dbCitiesCommand.CommandType = CommandType.Text

                                dbReader = dbCitiesCommand.ExecuteReader()
                                If (dbReader.HasRows) Then
                                    If dbReader.Read = True Then
                                        foundMediaKey = CInt(dbReader.Item(0))
                                    End If
                                End If
                                dbReader.Close()

                                If Not IsNothing(basicMarkSet) Then
                                    For Each markLine As markerItem In basicMarkSet
                                        basicMarkSetSqlInsertKey = "INSERT INTO markers (mrkFromThisMedia,mrkText,mrkX,mrkY,mrkOffsetX,mrkOffsetY,mrkFont,mrkLinkedTo,mrkLineNumber,mrkTextColor,mrkFrameShape,mrkFrameWidth,mrkFrameColor,mrkBackGroundColor,mrkZoomMode,mrkIsBackupMarker) VALUES ("
                                        basicMarkSetSqlSet = basicMarkSetSqlInsertKey
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(foundMediaKey, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "'" & SQLFieldFormat(markLine.text) & "',"
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.location.X, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.location.Y, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.offset.X, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.offset.Y, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "'" & SQLFieldFormat(markLine.font.Name) & "',"
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "'" & SQLFieldFormat(markLine.linkedToTranscription) & "',"
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.isLineNumber, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "'" & ColorSerializeHexa(markLine.fontColor) & "',"
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.shape, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.lineWidth, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "'" & ColorSerializeHexa(markLine.lineColor) & "',"
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "'" & ColorSerializeHexa(markLine.backColor) & "',"
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & Format(markLine.sizemode, "0") & ","
                                        basicMarkSetSqlSet = basicMarkSetSqlSet & "1)"

                                        dbCitiesCommand.CommandType = CommandType.Text
                                        dbCitiesCommand.CommandText = basicMarkSetSqlSet
                                        dbCitiesCommand.ExecuteNonQuery()
                                    Next
                                End If
                            End If
                        End If


                    End If

                End If

            End While

            ChpExtUtils.LogAddEntry("Setting up databases::connected", 1)
            ' Closed after the import; dbFindMatchingCities opens it again on its first call.
            dbCitiesConnection.Close()
        End If

        ' The language dictionary (chpVocabulary.mdb) is copied the same way, once.
        If (Not File.Exists(GetDataBasePath() & "\chpVocabulary.mdb")) Then
            AssumePathExists(GetDataBasePath() & "\")
            ' Runs whether or not chp20162.mdb was just created, but copies only when the user's
            ' vocabulary file is missing.
            File.Copy(Application.StartupPath & "\Resources\chpVocabulary.mdb", GetDataBasePath() & "\chpVocabulary.mdb")
        End If

        Console.WriteLine("End of database set-up")

    End Sub

    ''' <summary>
    ''' Scans the departement rows in order for the first whose code (column 0) and country (column
    ''' 3) equal the arguments after trimming and upper-casing, and returns its name and region as a
    ''' two-element array. With no match it returns the code as passed and an empty region, e.g.
    ''' {"99", ""}. The list must hold at least one row, since row 0 is read before the count is
    ''' checked.
    ''' </summary>
    Private Function FindMatchingDepartementAndRegion(ByRef thisDeptDatabase As dataBaseChunk, depCode As String, refCountry As String) As String()
        Dim thisDep(1) As String
        Dim rowCountry As String
        Dim vilPtr As Integer
        Dim bKey As Boolean

        Dim compDepCode As String
        Dim compCountry As String

        ' These defaults are returned unchanged when the scan finds nothing.
        thisDep(0) = depCode
        thisDep(1) = ""

        compDepCode = Trim(StrConv(depCode, VbStrConv.Uppercase))
        compCountry = Trim(StrConv(refCountry, VbStrConv.Uppercase))

        bKey = False
        vilPtr = 0
        Do While (Not bKey)
            'Define the country name
            rowCountry = Trim(StrConv(thisDeptDatabase.lines.Item(vilPtr).Item(3), VbStrConv.Uppercase))

            If Trim(StrConv(thisDeptDatabase.lines.Item(vilPtr).Item(0), VbStrConv.Uppercase)) = compDepCode And rowCountry = compCountry Then
                thisDep(0) = thisDeptDatabase.lines.Item(vilPtr).Item(1)    'dept
                thisDep(1) = thisDeptDatabase.lines.Item(vilPtr).Item(2)   'region
                bKey = True
            Else
                vilPtr += 1
                If vilPtr = thisDeptDatabase.lines.Count Then
                    bKey = True
                End If
            End If

        Loop

        Return thisDep

    End Function

    ' returns the cityID values whose normalized name matches the name passed
    Public Function dbFindMatchingCities(baseName As String, Optional maxValues As Integer = -1) As List(Of Integer)
        ' Asks the cities table for rows whose cityNormalizedName equals the trimmed name exactly
        ' and returns their cityID values in reader order. Requires dbCitiesConnection, which only
        ' DatabaseUpgrade creates; the connection is opened when needed and left open for later
        ' calls.
        Dim citiesList As New List(Of Integer)
        Dim dbReader As OleDbDataReader

        If dbCitiesConnection.State <> ConnectionState.Open Then
            dbCitiesConnection.Open()
        End If

        ' A new command per call starts with an empty parameter list; adding the parameter to a
        ' reused command would stack it on top of those from earlier calls.
        dbCitiesCommand = New OleDbCommand()
        dbCitiesCommand.Connection = dbCitiesConnection
        dbCitiesCommand.CommandType = CommandType.Text
        ' OLE DB binds ? placeholders by position, so the name passed to AddWithValue is only a
        ' label.
        dbCitiesCommand.CommandText = "SELECT cityID from cities WHERE cityNormalizedName=?"
        dbCitiesCommand.Parameters.AddWithValue("@cityNormalizedName", Trim(baseName))

        dbReader = dbCitiesCommand.ExecuteReader()
        If dbReader.HasRows Then
            While dbReader.Read()
                citiesList.Add(CInt(dbReader.Item(0)))
            End While
        End If
        ' The reader is closed before returning; the list already holds every ID read.
        dbReader.Close()

        Return citiesList

    End Function

    ' returns  a series of cityid (as integer) matching the names passed
    ' results are limited to the maximum result passed
    Public Function FindMatchingCities(ByRef thisDatabase As dataBaseChunk, baseName As String, Optional maxValues As Integer = -1) As List(Of Integer)
        ' Walks the rows of thisDatabase in order and returns the positions in lines of those
        ' whose column 14, with hyphens turned into spaces, begins with CityNameNormalize of the
        ' trimmed search text. Stops early once the list reaches maxValues; the default -1, and 0,
        ' never equal a count checked after an add, so both mean no limit.
        Dim vilPtr As Integer
        Dim bKey As Boolean

        Dim compCommName As String
        Dim citiesList As List(Of Integer)

        citiesList = New List(Of Integer)

        ' A Nothing chunk gives an empty list; a chunk with lines Nothing or empty is not handled
        ' here, because row 0 is read before the count is checked.
        If (IsNothing(thisDatabase)) Then
            Return citiesList
        End If

        vilPtr = 0
        bKey = False

        compCommName = CityNameNormalize(Trim(baseName))

        Do While (Not bKey)
            ' we use the normalized name already present in the cities DB
            Dim foundName As String

            ' Column 14 holds the normalized name taken from the cities files when they were
            ' loaded.
            foundName = thisDatabase.lines.Item(vilPtr).Item(14)
            ' Hyphens are replaced only on the stored side: a stored "SAINT-MALO" is compared as
            ' "SAINT MALO", so it matches if the search normalizes to "SAINT M".
            foundName = foundName.Replace("-", " ")
            ' Prefix test: a search longer than the stored name cannot match, and an empty
            ' normalized search is a prefix of every row.
            If Len(compCommName) <= Len(foundName) Then
                If compCommName = Mid(foundName, 1, Len(compCommName)) Then
                    citiesList.Add(vilPtr)
                    ' Checked right after each add, so maxValues 3 returns as soon as the third
                    ' match is found.
                    If citiesList.Count = maxValues Then bKey = True
                End If
            End If
            vilPtr += 1
            If vilPtr = thisDatabase.lines.Count Then
                bKey = True
            End If

        Loop

        Return citiesList

    End Function

    ''' <summary>
    ''' Builds a one-line label from columns 5, 6, 8, 9 and 10 joined by ", ", with the zip
    ''' shortened by ZipCodeEllipsis; an index outside the rows, or a Nothing chunk, gives an empty
    ''' string.
    ''' </summary>
    Public Function CityFormatString(ByRef thisDatabase As dataBaseChunk, index As Integer) As String
        Dim cityName As String

        If (IsNothing(thisDatabase)) Then
            Return ""
        End If

        If index > -1 And index < thisDatabase.lines.Count Then
            cityName = thisDatabase.lines.Item(index).Item(5) & ", " & ZipCodeEllipsis(thisDatabase.lines.Item(index).Item(6)) & ", " & thisDatabase.lines.Item(index).Item(8) & ", " & thisDatabase.lines.Item(index).Item(9) & ", " & thisDatabase.lines.Item(index).Item(10)
        Else
            cityName = ""
        End If
        Return cityName
    End Function

    ''' <summary>
    ''' Keeps codes of up to five characters and cuts longer ones to five plus "...", e.g. "75001
    ''' 75002" becomes "75001..."; Nothing has length 0 and is returned unchanged.
    ''' </summary>
    Public Function ZipCodeEllipsis(thisZipCode As String) As String
        Dim buffer As String
        buffer = thisZipCode

        If Len(buffer) > 5 Then
            buffer = Mid(buffer, 1, 5) & "..."
        End If

        Return buffer
    End Function

    ''' <summary>
    ''' Produces 16 Chr(8)-terminated fields in this order: column 5, the subdivision argument,
    ''' columns 6, 8, 9, 10 and 0, an empty field, columns 1, 2, 3, 4, 11 and 12, another empty
    ''' field, and column 7. CitySerializedToDB reads the same order, so the two must change
    ''' together; columns 13 and 14 are left out, and an index outside the rows throws.
    ''' </summary>
    Public Function CityFromDBSerialize(ByRef dbLink As dataBaseChunk, subdivision As String, index As Integer) As String
        Dim serializedContent As String

        If (IsNothing(dbLink)) Then
            Return ""
        End If

        'LAU
        serializedContent = dbLink.lines.Item(index).Item(5) & Chr(8) &
            subdivision & Chr(8) &
            dbLink.lines.Item(index).Item(6) & Chr(8) &
            dbLink.lines.Item(index).Item(8) & Chr(8) &
            dbLink.lines.Item(index).Item(9) & Chr(8) &
            dbLink.lines.Item(index).Item(10) & Chr(8)

        ' Every field, the last one included, ends with Chr(8), which GetNextField needs in order
        ' to return it.
        serializedContent = serializedContent & dbLink.lines.Item(index).Item(0) & Chr(8) &
            Chr(8) &
            dbLink.lines.Item(index).Item(1) & Chr(8) &
            dbLink.lines.Item(index).Item(2) & Chr(8) &
            dbLink.lines.Item(index).Item(3) & Chr(8) &
            dbLink.lines.Item(index).Item(4) & Chr(8) &
            dbLink.lines.Item(index).Item(11) & Chr(8) &
            dbLink.lines.Item(index).Item(12) & Chr(8) &
            Chr(8) &
            dbLink.lines.Item(index).Item(7) & Chr(8)


        Return serializedContent

    End Function

    ''' <summary>
    ''' Writes a string produced by CityFromDBSerialize into one row; the subdivision and both empty
    ''' fields are read and dropped. Cells go through SetCell, so an index past the end changes
    ''' nothing and writing a row marks the chunk dirty.
    ''' </summary>
    Public Sub CitySerializedToDB(ByRef dbLink As dataBaseChunk, serializedPlace As String, index As Integer)
        Dim thisField As String
        Dim idxPos As Integer

        ' dbLink is ByRef, so a Nothing argument is replaced by a new place chunk that the caller
        ' then holds.
        If (IsNothing(dbLink)) Then
            dbLink = New dataBaseChunk(HEADERTYPE_PLACE)
        End If

        ' A negative index appends a row, and the new row's index is then Count - 1; any other
        ' index overwrites that row's cells.
        If (index < 0) Then
            'this is a new line to be added
            dbLink.lineAdd()
            index = dbLink.lines.Count - 1
        End If

        'Set city name(dbidx=5)
        idxPos = 1
        ' idxPos starts at 1 and each GetNextField call moves it past the next Chr(8); the string
        ' must carry all 16 terminated fields, because after the last one the position becomes 0,
        ' which InStr rejects as a start position.
        thisField = GetNextField(serializedPlace, idxPos)
        dbLink.SetCell(index, 5, thisField)

        'Skip the subdivision, set zip code (idx=6) 
        thisField = GetNextField(serializedPlace, idxPos)
        thisField = GetNextField(serializedPlace, idxPos)
        dbLink.SetCell(index, 6, thisField)

        'Set departement code and region and country(idx=8<->10)
        thisField = GetNextField(serializedPlace, idxPos)
        dbLink.SetCell(index, 8, thisField)
        thisField = GetNextField(serializedPlace, idxPos)
        dbLink.SetCell(index, 9, thisField)
        thisField = GetNextField(serializedPlace, idxPos)
        dbLink.SetCell(index, 10, thisField)

        'Set 'old' city code (idx=0)
        thisField = GetNextField(serializedPlace, idxPos)
        dbLink.SetCell(index, 0, thisField)

        'Skip the empty field, set idx=1 and idx=2
        thisField = GetNextField(serializedPlace, idxPos)
        thisField = GetNextField(serializedPlace, idxPos)
        dbLink.SetCell(index, 1, thisField)
        thisField = GetNextField(serializedPlace, idxPos)
        dbLink.SetCell(index, 2, thisField)

        'Set idx=3 and idx=4
        thisField = GetNextField(serializedPlace, idxPos)
        dbLink.SetCell(index, 3, thisField)
        thisField = GetNextField(serializedPlace, idxPos)
        dbLink.SetCell(index, 4, thisField)

        'Set the GPS coordinates (idx=11 and idx=12)
        thisField = GetNextField(serializedPlace, idxPos)
        dbLink.SetCell(index, 11, thisField)
        thisField = GetNextField(serializedPlace, idxPos)
        dbLink.SetCell(index, 12, thisField)

        'Skip the empty field, set the city code
        thisField = GetNextField(serializedPlace, idxPos)
        thisField = GetNextField(serializedPlace, idxPos)
        dbLink.SetCell(index, 7, thisField)

    End Sub

    ''' <summary>
    ''' Returns the text from startPos up to the next Chr(8) and moves startPos just past it; with
    ''' "A" &amp; Chr(8) &amp; "B" &amp; Chr(8) and startPos 1 it returns "A" and sets startPos to
    ''' 3, then "B" and 5. When no separator remains it returns "" and sets startPos to 0, so text
    ''' after the last separator is never returned.
    ''' </summary>
    Public Function GetNextField(ByRef thisBuffer As String, ByRef startPos As Integer) As String
        Dim res As String
        Dim nextPos As Integer

        res = ""

        nextPos = InStr(startPos, thisBuffer, Chr(8))
        If nextPos <> 0 Then
            res = Mid(thisBuffer, startPos, nextPos - startPos)
            startPos = nextPos + 1
        Else
            startPos = 0
        End If

        Return res

    End Function


#End Region

    ''' <summary>
    ''' Doubles each apostrophe so the text can sit inside a single-quoted SQL literal, e.g. l'Isle
    ''' becomes l''Isle; Nothing gives an empty string.
    ''' </summary>
    Public Function SQLFieldFormat(thisField As String) As String

        If (IsNothing(thisField)) Then
            Return ""
        End If

        'fix apostrophe issue 
        Return thisField.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Turns JSON text into a markerItem through JavaScriptSerializer, matching public members by
    ''' name; MarkerSerialize below produces text this reads back.
    ''' </summary>
    Public Function MarkerDeserialize(serializedcontent As String) As markerItem
        Dim thisSerializer As System.Web.Script.Serialization.JavaScriptSerializer

        thisSerializer = New System.Web.Script.Serialization.JavaScriptSerializer()
        Return thisSerializer.Deserialize(Of markerItem)(serializedcontent)

    End Function

    ''' <summary>
    ''' Writes the public members of thisMarker as a JSON string with a new JavaScriptSerializer
    ''' each call.
    ''' </summary>
    Public Function MarkerSerialize(thisMarker As markerItem) As String
        Dim thisSerializer As System.Web.Script.Serialization.JavaScriptSerializer

        thisSerializer = New System.Web.Script.Serialization.JavaScriptSerializer()
        Return thisSerializer.Serialize(thisMarker)

    End Function

End Module
