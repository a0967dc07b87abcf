-- chp20162.mdb: the program's main database (projects, media, markers, cities), a SQLite file kept
-- under the Access name the code opens through its OleDb stand-in. Make it with makedb.sh.
-- DatabaseUpgrade copies it from Resources\ to the database path on first use and fills it.
-- Text compares without case, as Jet does.

CREATE TABLE projects (
    documentType TEXT COLLATE NOCASE,
    documentsHistoricalDate TEXT COLLATE NOCASE,
    textFile TEXT COLLATE NOCASE
);

CREATE TABLE medias (
    mediaID INTEGER PRIMARY KEY AUTOINCREMENT,
    mediaName TEXT COLLATE NOCASE,
    backMediaName TEXT COLLATE NOCASE,
    inkEstimatorSettings TEXT COLLATE NOCASE  -- 17 hexadecimal values, each followed by a space
);

CREATE TABLE markers (
    mrkFromThisMedia INTEGER,                 -- medias.mediaID
    mrkText TEXT COLLATE NOCASE,
    mrkX INTEGER,
    mrkY INTEGER,
    mrkOffsetX INTEGER,
    mrkOffsetY INTEGER,
    mrkFont TEXT COLLATE NOCASE,
    mrkLinkedTo TEXT COLLATE NOCASE,
    mrkLineNumber INTEGER,
    mrkTextColor TEXT COLLATE NOCASE,         -- colours as ColorSerializeHexa writes them
    mrkFrameShape INTEGER,
    mrkFrameWidth INTEGER,
    mrkFrameColor TEXT COLLATE NOCASE,
    mrkBackGroundColor TEXT COLLATE NOCASE,
    mrkZoomMode INTEGER,
    mrkIsBackupMarker INTEGER                 -- 0 from the marker file, 1 from its backup
);

-- cityID is the row of the town in resources\dbPlaces.chp (tag row left out), as for FindMatchingCities.
CREATE TABLE cities (
    cityID INTEGER,
    cityNormalizedName TEXT COLLATE NOCASE
);

INSERT INTO cities (cityID, cityNormalizedName) VALUES
    (0, 'PARIS'),
    (1, 'MARSEILLE'),
    (2, 'LYON'),
    (3, 'SAINT-ETIENNE'),
    (4, 'SAINT-CHAMOND'),
    (5, 'SAINT-DENIS'),
    (6, 'BORDEAUX'),
    (7, 'STRASBOURG');
