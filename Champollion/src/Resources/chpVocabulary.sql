-- chpVocabulary.mdb: the language dictionary (frmLanguagesDictionnary), a SQLite file kept under the
-- Access name the code opens through its OleDb stand-in. Make it with makedb.sh.
-- The form reads SELECT * by position: the column order below is part of the contract.
-- Text compares without case, as Jet does.

CREATE TABLE dbLanguages (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    languageName TEXT COLLATE NOCASE,              -- lower case, variants separated by ", "
    languagelanguageID TEXT COLLATE NOCASE,        -- interface language: fra, eng, spa, deu
    languageNotes TEXT COLLATE NOCASE,             -- RTF or plain text
    languageNotesArePrivate YESNO NOT NULL DEFAULT 0,
    languageID TEXT COLLATE NOCASE,                -- the code, or #xxxx when it has none
    languageNameUCD TEXT COLLATE NOCASE,           -- the name normalized in capitals: the search key
    languageFamily TEXT COLLATE NOCASE,            -- languageID of the parent
    languageModificationDate TEXT COLLATE NOCASE,  -- as DateTimeSerialize writes it
    languageLife TEXT COLLATE NOCASE,              -- lif, anc, his, ext
    languageExtension TEXT COLLATE NOCASE,         -- ind, mac, grp, art
    languageEntryVersion INTEGER NOT NULL DEFAULT 0, -- 0 current, >0 archive, -1 deleted
    languageEntryLevel INTEGER NOT NULL DEFAULT 0,
    languageSource TEXT COLLATE NOCASE
);

INSERT INTO dbLanguages (languageName, languagelanguageID, languageNotes, languageNotesArePrivate, languageID,
    languageNameUCD, languageFamily, languageModificationDate, languageLife, languageExtension,
    languageEntryVersion, languageEntryLevel, languageSource) VALUES
    ('langues romanes', 'fra', 'Langues issues du latin parlé.', 0, 'roa', 'LANGUES ROMANES', '', '2018_01_01_00_00_00_000', 'lif', 'grp', 0, 0, '@2018-1'),
    ('français', 'fra', 'Langue officielle de la France, de la Belgique, de la Suisse et du Canada.', 0, 'fra', 'FRANCAIS', 'roa', '2018_01_01_00_00_00_000', 'lif', 'ind', 0, 0, '@2018-1'),
    ('ancien français', 'fra', 'Langue d''oïl parlée du IXe au XIVe siècle.', 0, 'fro', 'ANCIEN FRANCAIS', 'roa', '2018_01_01_00_00_00_000', 'his', 'ind', 0, 0, '@2018-1'),
    ('occitan, langue d''oc', 'fra', 'Langue romane du sud de la France.', 0, 'oci', 'OCCITAN, LANGUE D''OC', 'roa', '2018_01_01_00_00_00_000', 'lif', 'ind', 0, 0, '@2018-1'),
    ('italien', 'fra', 'Langue officielle de l''Italie.', 0, 'ita', 'ITALIEN', 'roa', '2018_01_01_00_00_00_000', 'lif', 'ind', 0, 0, '@2018-1'),
    ('espagnol, castillan', 'fra', 'Langue officielle de l''Espagne.', 0, 'spa', 'ESPAGNOL, CASTILLAN', 'roa', '2018_01_01_00_00_00_000', 'lif', 'ind', 0, 0, '@2018-1'),
    ('romance languages', 'eng', 'Languages descended from spoken Latin.', 0, 'roa', 'ROMANCE LANGUAGES', '', '2018_01_01_00_00_00_000', 'lif', 'grp', 0, 0, '@2018-1'),
    ('french', 'eng', 'Official language of France, Belgium, Switzerland and Canada.', 0, 'fra', 'FRENCH', 'roa', '2018_01_01_00_00_00_000', 'lif', 'ind', 0, 0, '@2018-1'),
    ('old french', 'eng', 'Langue d''oïl spoken from the 9th to the 14th century.', 0, 'fro', 'OLD FRENCH', 'roa', '2018_01_01_00_00_00_000', 'his', 'ind', 0, 0, '@2018-1'),
    ('occitan', 'eng', 'Romance language of southern France.', 0, 'oci', 'OCCITAN', 'roa', '2018_01_01_00_00_00_000', 'lif', 'ind', 0, 0, '@2018-1'),
    ('italian', 'eng', 'Official language of Italy.', 0, 'ita', 'ITALIAN', 'roa', '2018_01_01_00_00_00_000', 'lif', 'ind', 0, 0, '@2018-1'),
    ('spanish, castilian', 'eng', 'Official language of Spain.', 0, 'spa', 'SPANISH, CASTILIAN', 'roa', '2018_01_01_00_00_00_000', 'lif', 'ind', 0, 0, '@2018-1');
