-- StudyPro text database (built to Text.datadb beside StudyPro.exe by data/Data.targets).
-- The sample text "Harbor" (Mini "Hb") is original writing for this program.
-- Refx = VerseKey (1 up, in text order), Chapterx = ChapterKey (1 up), WordxKey = WordKey (1 up).
-- Wpos = 1-based word position in the verse; Wlen = number of words.

-- One row: the driver ModSt.FileDriver("", False) returns ("Hb"), which ModSql.SQLiteDbControlCheck compares,
-- the version, and the text's title (TextData.Title).
CREATE TABLE Control (ControlDriver TEXT NOT NULL, ControlVersion TEXT, ControlTitle TEXT);

CREATE TABLE Chapter (ChapterKey INTEGER PRIMARY KEY, ChapterMini TEXT, ChapterFull TEXT,
  ChapterRefxLow INTEGER, ChapterRefxHigh INTEGER);

-- VerseRef "Harbor 1:1"; VerseWords: the verse's words only (upper case, single spaces, no punctuation), from
-- which the words and the concordance below are split; VerseMemory: 1 = a memory verse (the range filter Memory).
CREATE TABLE Verse (VerseKey INTEGER PRIMARY KEY, VerseChapterKey INTEGER NOT NULL, VerseNbr INTEGER NOT NULL,
  VerseRef TEXT, VerseText TEXT NOT NULL, VerseWords TEXT, VerseMemory INTEGER NOT NULL DEFAULT 0);

-- Every distinct word (upper case, letters/digits/apostrophe only); WordOccurs in the whole text;
-- WordKeyword = WordOccurs when 1..4, else 0 (the keyword class).
CREATE TABLE Word (WordKey INTEGER PRIMARY KEY, WordText TEXT NOT NULL UNIQUE, WordOccurs INTEGER NOT NULL,
  WordKeyword INTEGER NOT NULL);

-- One row per word occurrence: which word, which verse, which word position.
CREATE TABLE Concord (ConcordKey INTEGER PRIMARY KEY, ConcordWordxKey INTEGER NOT NULL,
  ConcordRefx INTEGER NOT NULL, ConcordWpos INTEGER NOT NULL);

-- The hand-made lists, by ModSt.EnumListid (ManlistListid): the entry's text and where it stands
-- (ManlistRefxTo 0 = one verse; Wpos/Wlen its words in the verse ManlistRefx).
CREATE TABLE Manlist (ManlistKey INTEGER PRIMARY KEY, ManlistListid INTEGER NOT NULL, ManlistText TEXT NOT NULL,
  ManlistRefx INTEGER NOT NULL, ManlistRefxTo INTEGER NOT NULL DEFAULT 0, ManlistWpos INTEGER NOT NULL DEFAULT 1,
  ManlistWlen INTEGER NOT NULL DEFAULT 1, CHECK (ManlistRefx >= 1 AND ManlistWpos >= 1));

-- Commentary per chapter, in CommentaryKey order. Three kinds (FrmCommentary):
--  heading: CommentaryHot 0, CommentaryLevel "I." / "A." ..., CommentaryLevelx the depth 1.., Comment = heading text;
--  hot verse: CommentaryHot 1, RefxLow..RefxHigh the verses, Levelx the indent, Comment with "¶" paragraph
--  marks and Rtz codes (├b┤ ... ├b0┤);
--  plain: CommentaryHot 0, CommentaryLevel "", Levelx the indent, Comment (¶ = paragraph).
CREATE TABLE Commentary (CommentaryKey INTEGER PRIMARY KEY, CommentaryChapterx INTEGER NOT NULL,
  CommentaryLevel TEXT NOT NULL DEFAULT '', CommentaryLevelx INTEGER NOT NULL DEFAULT 0,
  CommentaryHot INTEGER NOT NULL DEFAULT 0, CommentaryRefxLow INTEGER NOT NULL, CommentaryRefxHigh INTEGER NOT NULL,
  CommentaryComment TEXT NOT NULL);

-- Memory verses (also flagged in Verse.VerseMemory) with the prompt a flashcard shows.
CREATE TABLE Memory (MemoryKey INTEGER PRIMARY KEY, MemoryRefx INTEGER NOT NULL, MemoryPrompt TEXT NOT NULL);

-- Breakdown (page) units: a title and the verses BreakdownRefxLow..BreakdownRefxHigh.
CREATE TABLE Breakdown (BreakdownKey INTEGER PRIMARY KEY, BreakdownTitle TEXT NOT NULL,
  BreakdownRefxLow INTEGER NOT NULL, BreakdownRefxHigh INTEGER NOT NULL);
-- ============================================================================================
-- The text: Harbor, 5 chapters of 12 verses (original writing).
-- ============================================================================================
INSERT INTO Control (ControlDriver, ControlVersion, ControlTitle) VALUES ('Hb', '1', 'Harbor');

CREATE TEMP TABLE V (C INTEGER, N INTEGER, T TEXT);
INSERT INTO V (C, N, T) VALUES
(1, 1, 'In the days when the fishing boats of Saltmere still went out before dawn, there lived a woman named Marin, who kept the harbor.'),
(1, 2, 'Her house stood at the end of the long pier, and from her window she could see the light on Kell Point.'),
(1, 3, 'Every evening she counted the boats as they came home, and every morning she counted them again as they went out.'),
(1, 4, 'Then Marin went down to the water and spoke to the fishermen, saying, "Watch the sky in the west, for the wind is turning."'),
(1, 5, 'But the men laughed and said, "Who can read the wind? The sea will do what the sea will do."'),
(1, 6, 'Marin did not laugh. She wrote the names of the boats in her book (a green book with a broken clasp) and went back to her window.'),
(1, 7, 'Now the lamp in the tower on Kell Point was tended by an old man called Bram.'),
(1, 8, 'Bram had kept the light for forty years, and his hands were as rough as the rocks below the tower.'),
(1, 9, 'How many ships had he guided home? No one knew, not even Bram himself.'),
(1, 10, 'In the Book of Tides it is written, "The sea gives and the sea takes, but the light keeps watch."'),
(1, 11, 'Bram said these words each night as he climbed the hundred steps of the tower.'),
(1, 12, 'And the people of Saltmere slept in peace, for the light on Kell Point was burning.'),
(2, 1, 'On the third day of the month of rain, a storm came out of the west, just as Marin had said.'),
(2, 2, 'The clouds were black, the waves were white, and the gray gulls gathered on the roofs of the town.'),
(2, 3, 'Tobias, the brother of Marin, was out with his boat, the Swallow, beyond the Gray Rocks.'),
(2, 4, '"Row, row!" he shouted to his two sons. "Row for the harbor, or we are lost!"'),
(2, 5, 'But the wind drove them north, past Kell Point and into the dark water.'),
(2, 6, 'Marin stood on the pier with a lantern in her hand and cried, "Where is the Swallow? Has anyone seen my brother?"'),
(2, 7, 'The widow Hale came running from the market with her shawl over her head.'),
(2, 8, '"I saw the Swallow at noon," she said, "near the Gray Rocks, and the waves were already high."'),
(2, 9, 'Then the two women looked toward the tower, and they saw that the light on Kell Point had gone out!'),
(2, 10, 'What had happened to Bram? Was he ill, or had the wind broken the glass?'),
(2, 11, 'Marin gave her lantern to the widow and said, "Keep this burning at the end of the pier until I return."'),
(2, 12, 'And she ran along the shore road toward Kell Point, with the rain in her face.'),
(3, 1, 'The road to the tower was long and steep, and the storm swept stronger with every step.'),
(3, 2, 'When Marin reached the door of the tower, she found it open, and the wind was howling up the stairs.'),
(3, 3, 'She climbed, higher, higher, counting the steps as Bram counted them, until she came to the top.'),
(3, 4, 'There she found Bram lying on the floor beside the lamp, and his face was pale.'),
(3, 5, '"The glass broke," he whispered, "and the flame went out, and I fell (for my legs are not what they were'),
(3, 6, 'when I first climbed these stairs as a young man)."'),
(3, 7, 'Marin knelt beside him and said, "Tell me what to do, and I will do it."'),
(3, 8, 'Bram''s hand shook as he pointed to a box under the window. "There is oil in the box, and a new wick, and a spare glass."'),
(3, 9, 'How could her hands be steady in such a wind? Yet she opened the box and found all that he had named.'),
(3, 10, 'She trimmed the wick, filled the lamp, and set the new glass in its place.'),
(3, 11, 'With the last match in the box she lit the flame, and the light on Kell Point shone out again over the water!'),
(3, 12, 'Bram closed his eyes and said, "The sea gives and the sea takes, but the light keeps watch."'),
(4, 1, 'Far out in the dark water, Tobias saw the light and knew where he was.'),
(4, 2, '"Look!" cried the younger son. "The light on Kell Point is burning again!"'),
(4, 3, 'They turned the Swallow toward the light and rowed with all their strength.'),
(4, 4, 'The waves lifted them and dropped them, lifted them and dropped them, but they did not let go of the oars.'),
(4, 5, 'Then they saw a second light, small and low, at the end of the pier, where the widow Hale stood with the lantern.'),
(4, 6, 'Between the two lights lay the narrow way into the harbor, and Tobias steered for it.'),
(4, 7, 'Slowly, slowly the Swallow came through the gap between the Gray Rocks.'),
(4, 8, 'The widow Hale held the lantern high and called out to the men of Saltmere, who came down with ropes.'),
(4, 9, 'They pulled the boat onto the sand, and Tobias and his sons stepped out alive.'),
(4, 10, 'Then Marin went down to the water in the morning, with Bram leaning on her arm.'),
(4, 11, '"Did you keep the light?" asked Tobias. "Who else would keep it?" said Marin.'),
(4, 12, 'And the brother and the sister stood on the sand and said nothing more, for there was nothing more to say.'),
(5, 1, 'When the storm had passed, the people of Saltmere gathered in the market to give thanks.'),
(5, 2, 'Captain Ordo, who had sailed to Ashford and back more times than anyone could count, stood up to speak.'),
(5, 3, '"Friends," he said, "last night a lamp was lit by a woman who had never climbed the tower, and because of it no boat was lost."'),
(5, 4, '"Shall we not honor her? Shall we not honor the widow Hale, who stood in the rain with a small light?"'),
(5, 5, 'And all the people shouted, "Honor to Marin! Honor to the widow Hale!"'),
(5, 6, 'Bram, sitting on a bench with his leg wrapped in cloth, smiled and said, "The tower needs a younger keeper now."'),
(5, 7, 'So the council of Saltmere asked Marin to keep both the harbor and the light (an honor never given before to one person).'),
(5, 8, 'Marin answered, "I will keep them, if Elsa may learn beside me."'),
(5, 9, 'Elsa was the daughter of the widow Hale, and she was nine years old, quick and careful.'),
(5, 10, 'Who would have thought that a child would one day keep the light on Kell Point?'),
(5, 11, 'Yet in the spring Elsa climbed the hundred steps every evening, and she never forgot the words of the Book of Tides.'),
(5, 12, 'For it is written there, "Keep watch by night, and the morning will find you faithful."');

-- Verses in text order: VerseKey = Refx; VerseWords = the words only (upper case, no punctuation).
INSERT INTO Verse (VerseKey, VerseChapterKey, VerseNbr, VerseRef, VerseText)
  SELECT row_number() OVER (ORDER BY C, N), C, N, 'Harbor ' || C || ':' || N, T FROM V ORDER BY C, N;
UPDATE Verse SET VerseWords = upper(VerseText);
UPDATE Verse SET VerseWords = replace(replace(replace(replace(replace(VerseWords, ',', ' '), '.', ' '), ';', ' '), ':', ' '), '!', ' ');
UPDATE Verse SET VerseWords = replace(replace(replace(replace(VerseWords, '?', ' '), '(', ' '), ')', ' '), '"', ' ');
UPDATE Verse SET VerseWords = trim(replace(replace(replace(VerseWords, '  ', ' '), '  ', ' '), '  ', ' '));

INSERT INTO Chapter (ChapterKey, ChapterMini, ChapterFull, ChapterRefxLow, ChapterRefxHigh)
  SELECT VerseChapterKey, 'Hb ' || VerseChapterKey, 'Harbor ' || VerseChapterKey, min(VerseKey), max(VerseKey)
  FROM Verse GROUP BY VerseChapterKey ORDER BY VerseChapterKey;

-- Words and the concordance, split from VerseWords.
CREATE TEMP TABLE Split AS
  WITH RECURSIVE S (Refx, Wpos, Word, Rest) AS (
    SELECT VerseKey, 0, '', VerseWords || ' ' FROM Verse
    UNION ALL
    SELECT Refx, Wpos + 1, substr(Rest, 1, instr(Rest, ' ') - 1), substr(Rest, instr(Rest, ' ') + 1) FROM S WHERE Rest <> '')
  SELECT Refx, Wpos, Word FROM S WHERE Wpos > 0;
INSERT INTO Word (WordText, WordOccurs, WordKeyword)
  SELECT Word, count(*), CASE WHEN count(*) <= 4 THEN count(*) ELSE 0 END FROM Split GROUP BY Word ORDER BY Word;
INSERT INTO Concord (ConcordWordxKey, ConcordRefx, ConcordWpos)
  SELECT WordKey, Refx, Wpos FROM Split JOIN Word ON WordText = Word ORDER BY Refx, Wpos;

-- ============================================================================================
-- The hand-made lists. ML holds each entry as written: Txt (shown), M (the words to find, when
-- they differ from Txt), C:N the verse (NULL = every verse holding M, once or twice a verse),
-- C2:N2 the last verse of an entry spanning verses. Wpos and Wlen are found from the words.
-- ============================================================================================
CREATE TEMP TABLE ML (Listid INTEGER, Txt TEXT, M TEXT, C INTEGER, N INTEGER, C2 INTEGER, N2 INTEGER, Norm TEXT);

-- Topics (6), Uniques (8), Pairs (9), Phrases (12), ProperPeople (43), ProperPlaces (44): every place they stand.
INSERT INTO ML (Listid, Txt, M) VALUES
(6, 'Light', NULL), (6, 'Storm', NULL), (6, 'Harbor', NULL), (6, 'Tower', NULL), (6, 'Watch', NULL), (6, 'Lamp', NULL),
(8, 'the fishing boats', NULL), (8, 'the third day', NULL), (8, 'the roofs of the town', NULL), (8, 'the last match', NULL),
(8, 'the narrow way', NULL), (8, 'a younger keeper', NULL), (8, 'the council of Saltmere', NULL), (8, 'a green book', NULL),
(9, 'the hundred steps', NULL), (9, 'went down to the water', NULL), (9, 'the end of the pier', NULL),
(9, 'the Book of Tides', NULL), (9, 'the dark water', NULL),
(12, 'the light on Kell Point', NULL), (12, 'the sea gives and the sea takes', NULL), (12, 'the widow Hale', NULL),
(12, 'the Gray Rocks', NULL), (12, 'lifted them and dropped them', NULL), (12, 'Shall we not honor', NULL),
(12, 'keep the light', NULL),
(43, 'Marin', NULL), (43, 'Bram', NULL), (43, 'Bram', 'Bram''s'), (43, 'Tobias', NULL), (43, 'Widow Hale', 'widow Hale'),
(43, 'Captain Ordo', NULL), (43, 'Elsa', NULL),
(44, 'Saltmere', NULL), (44, 'Kell Point', NULL), (44, 'Gray Rocks', NULL), (44, 'Ashford', NULL);

-- The lists of one verse each.
INSERT INTO ML (Listid, Txt, M, C, N, C2, N2) VALUES
(10, 'green book', NULL, 1, 6, NULL, NULL), (10, 'broken clasp', NULL, 1, 6, NULL, NULL), (10, 'forty years', NULL, 1, 8, NULL, NULL),
(10, 'gray gulls', NULL, 2, 2, NULL, NULL), (10, 'shore road', NULL, 2, 12, NULL, NULL), (10, 'spare glass', NULL, 3, 8, NULL, NULL),
(10, 'last match', NULL, 3, 11, NULL, NULL), (10, 'younger son', NULL, 4, 2, NULL, NULL), (10, 'narrow way', NULL, 4, 6, NULL, NULL),
(10, 'younger keeper', NULL, 5, 6, NULL, NULL),
(11, 'the long pier', NULL, 1, 2, NULL, NULL), (11, 'month of rain', NULL, 2, 1, NULL, NULL), (11, 'his face was', NULL, 3, 4, NULL, NULL),
(11, 'a new wick', NULL, 3, 8, NULL, NULL), (11, 'all their strength', NULL, 4, 3, NULL, NULL), (11, 'a small light', NULL, 5, 4, NULL, NULL),
(11, 'nine years old', NULL, 5, 9, NULL, NULL), (11, 'quick and careful', NULL, 5, 9, NULL, NULL),
(13, 'gray gulls gathered', NULL, 2, 2, NULL, NULL), (13, 'waves were white', NULL, 2, 2, NULL, NULL),
(13, 'storm swept stronger', NULL, 3, 1, NULL, NULL), (13, 'sister stood', NULL, 4, 12, NULL, NULL),
(14, 'Row, row', NULL, 2, 4, NULL, NULL), (14, 'higher, higher', NULL, 3, 3, NULL, NULL),
(14, 'lifted them and dropped them, lifted them and dropped them', NULL, 4, 4, NULL, NULL), (14, 'Slowly, slowly', NULL, 4, 7, NULL, NULL),
(45, '(a green book with a broken clasp)', NULL, 1, 6, NULL, NULL),
(45, '(for my legs are not what they were when I first climbed these stairs as a young man)', 'for my legs are not what they were', 3, 5, 3, 6),
(45, '(an honor never given before to one person)', NULL, 5, 7, NULL, NULL),
(46, 'Row, row!', NULL, 2, 4, NULL, NULL), (46, 'Row for the harbor, or we are lost!', NULL, 2, 4, NULL, NULL),
(46, 'Then the two women looked toward the tower, and they saw that the light on Kell Point had gone out!', NULL, 2, 9, NULL, NULL),
(46, 'With the last match in the box she lit the flame, and the light on Kell Point shone out again over the water!', NULL, 3, 11, NULL, NULL),
(46, 'Look!', NULL, 4, 2, NULL, NULL), (46, 'The light on Kell Point is burning again!', NULL, 4, 2, NULL, NULL),
(46, 'Honor to Marin!', NULL, 5, 5, NULL, NULL), (46, 'Honor to the widow Hale!', NULL, 5, 5, NULL, NULL),
(47, 'Who can read the wind?', NULL, 1, 5, NULL, NULL), (47, 'How many ships had he guided home?', NULL, 1, 9, NULL, NULL),
(47, 'Where is the Swallow?', NULL, 2, 6, NULL, NULL), (47, 'Has anyone seen my brother?', NULL, 2, 6, NULL, NULL),
(47, 'What had happened to Bram?', NULL, 2, 10, NULL, NULL), (47, 'Was he ill, or had the wind broken the glass?', NULL, 2, 10, NULL, NULL),
(47, 'How could her hands be steady in such a wind?', NULL, 3, 9, NULL, NULL),
(47, 'Did you keep the light?', NULL, 4, 11, NULL, NULL), (47, 'Who else would keep it?', NULL, 4, 11, NULL, NULL),
(47, 'Shall we not honor her?', NULL, 5, 4, NULL, NULL),
(47, 'Shall we not honor the widow Hale, who stood in the rain with a small light?', NULL, 5, 4, NULL, NULL),
(47, 'Who would have thought that a child would one day keep the light on Kell Point?', NULL, 5, 10, NULL, NULL),
(48, 'The sea gives and the sea takes, but the light keeps watch.', NULL, 1, 10, NULL, NULL),
(48, 'The sea gives and the sea takes, but the light keeps watch.', NULL, 3, 12, NULL, NULL),
(48, 'Keep watch by night, and the morning will find you faithful.', NULL, 5, 12, NULL, NULL);

UPDATE ML SET Norm = upper(coalesce(M, Txt));
UPDATE ML SET Norm = replace(replace(replace(replace(replace(Norm, ',', ' '), '.', ' '), ';', ' '), ':', ' '), '!', ' ');
UPDATE ML SET Norm = replace(replace(replace(replace(Norm, '?', ' '), '(', ' '), ')', ' '), '"', ' ');
UPDATE ML SET Norm = trim(replace(replace(replace(Norm, '  ', ' '), '  ', ' '), '  ', ' '));

-- Each entry's first (P1) and second (P2) place in its verse's ' WORDS ', as character positions.
CREATE TEMP TABLE MLAt AS
  SELECT ML.*, VerseKey AS Refx, ' ' || VerseWords || ' ' AS W, instr(' ' || VerseWords || ' ', ' ' || Norm || ' ') AS P1
  FROM ML JOIN Verse ON (ML.C IS NULL OR (VerseChapterKey = ML.C AND VerseNbr = ML.N))
  WHERE instr(' ' || VerseWords || ' ', ' ' || Norm || ' ') > 0;
CREATE TEMP TABLE MLPos AS
  SELECT *, P1 AS P FROM MLAt
  UNION ALL
  SELECT *, P1 + instr(substr(W, P1 + 1), ' ' || Norm || ' ') AS P FROM MLAt WHERE instr(substr(W, P1 + 1), ' ' || Norm || ' ') > 0;
INSERT INTO Manlist (ManlistListid, ManlistText, ManlistRefx, ManlistRefxTo, ManlistWpos, ManlistWlen)
  SELECT Listid, Txt, Refx, coalesce((SELECT VerseKey FROM Verse WHERE VerseChapterKey = C2 AND VerseNbr = N2), 0),
    length(substr(W, 1, P)) - length(replace(substr(W, 1, P), ' ', '')),
    length(Norm) - length(replace(Norm, ' ', '')) + 1
  FROM MLPos ORDER BY Listid, Refx, P;
-- A verse's entry not found in it stops the build.
CREATE TEMP TABLE MLMissing AS SELECT Listid, Txt FROM ML WHERE C IS NOT NULL AND NOT EXISTS (
  SELECT 1 FROM MLAt WHERE MLAt.Listid = ML.Listid AND MLAt.Txt = ML.Txt AND MLAt.C = ML.C AND MLAt.N = ML.N);
INSERT INTO Manlist (ManlistListid, ManlistText, ManlistRefx) SELECT Listid, Txt, 0 FROM MLMissing;

-- Sections (42): a title over the verses Refx..RefxTo.
INSERT INTO Manlist (ManlistListid, ManlistText, ManlistRefx, ManlistRefxTo, ManlistWpos, ManlistWlen) VALUES
(42, 'The Keeper of the Harbor', 1, 6, 1, 0), (42, 'The Keeper of the Light', 7, 12, 1, 0),
(42, 'The Storm', 13, 20, 1, 0), (42, 'The Dark Tower', 21, 24, 1, 0),
(42, 'The Climb', 25, 30, 1, 0), (42, 'The Lamp Relit', 31, 36, 1, 0),
(42, 'The Way Home', 37, 45, 1, 0), (42, 'Brother and Sister', 46, 48, 1, 0),
(42, 'The Council', 49, 56, 1, 0), (42, 'The New Keeper', 57, 60, 1, 0);

-- ============================================================================================
-- Memory verses, with the prompt a flashcard shows.
-- ============================================================================================
INSERT INTO Memory (MemoryRefx, MemoryPrompt) VALUES
(10, 'What is written in the Book of Tides?'),
(35, 'What did Marin do with the last match?'),
(36, 'What did Bram say when the light shone again?'),
(60, 'What else is written in the Book of Tides?');
UPDATE Verse SET VerseMemory = 1 WHERE VerseKey IN (SELECT MemoryRefx FROM Memory);

-- ============================================================================================
-- Breakdown (page) units: ten pages of six verses.
-- ============================================================================================
WITH RECURSIVE B (K) AS (SELECT 1 UNION ALL SELECT K + 1 FROM B WHERE K < 10)
INSERT INTO Breakdown (BreakdownKey, BreakdownTitle, BreakdownRefxLow, BreakdownRefxHigh)
  SELECT K, 'Page ' || K, (K - 1) * 6 + 1, K * 6 FROM B;

-- ============================================================================================
-- Commentary for chapters 1, 2, 3 and 5 (chapter 4 has none: the screen shows the one before).
-- ============================================================================================
INSERT INTO Commentary (CommentaryChapterx, CommentaryLevel, CommentaryLevelx, CommentaryHot, CommentaryRefxLow, CommentaryRefxHigh, CommentaryComment) VALUES
(1, '', 0, 0, 1, 12, 'Chapter 1 sets the scene: a small fishing town, a careful keeper of the harbor and an old keeper of the light.¶The two keepers never meet in this chapter, yet each does the same work: counting, watching, remembering.'),
(1, 'I.', 1, 0, 1, 6, 'The Keeper of the Harbor'),
(1, '', 2, 1, 1, 1, 'Marin is named in the first verse and is never far from the water.¶Note the words ├b┤kept the harbor├b0┤: keeping is the thread of the whole book.'),
(1, '', 2, 1, 4, 5, 'Marin warns the fishermen and is laughed at.¶Their answer (├i┤the sea will do what the sea will do├i0┤) is a shrug, not a reason.'),
(1, 'II.', 1, 0, 7, 12, 'The Keeper of the Light'),
(1, '', 2, 1, 10, 10, 'The first quotation from the Book of Tides.¶It returns in 3:12 in the mouth of Bram, and its sister saying closes the book in 5:12.'),
(2, '', 0, 0, 13, 24, 'The storm of chapter 2 tests every person named in chapter 1.'),
(2, 'I.', 1, 0, 13, 20, 'The Storm'),
(2, '', 2, 1, 13, 13, 'Marin was right: the storm comes ├b┤out of the west├b0┤, as she said in 1:4.'),
(2, '', 2, 1, 15, 16, 'Tobias and the Swallow are caught beyond the Gray Rocks.¶The doubled ├b┤Row, row├b0┤ is the first of the back-to-back words of the book.'),
(2, 'II.', 1, 0, 21, 24, 'The Dark Tower'),
(2, '', 2, 1, 21, 22, 'The light on Kell Point goes out, and two questions follow at once.'),
(2, '', 2, 1, 23, 23, 'Marin leaves the widow a lantern: a second, smaller light that matters again in 4:5.'),
(3, 'I.', 1, 0, 25, 30, 'The Climb'),
(3, '', 2, 1, 27, 27, 'She counts the steps ├i┤as Bram counted them├i0┤: she has learned his habit before she learns his work.'),
(3, '', 2, 1, 29, 30, 'The one parenthesis of the book that runs over two verses.¶Bram speaks of his youth while lying on the floor.'),
(3, 'II.', 1, 0, 31, 36, 'The Lamp Relit'),
(3, '', 2, 1, 35, 36, 'The last match lights the lamp, and Bram answers with the words of the Book of Tides.'),
(5, 'I.', 1, 0, 49, 56, 'The Council'),
(5, '', 2, 1, 51, 52, 'Captain Ordo honors both lights: the tower''s and the widow''s.'),
(5, 'II.', 1, 0, 57, 60, 'The New Keeper'),
(5, '', 2, 1, 57, 57, 'Elsa, the widow''s daughter, is the third keeper of the book.'),
(5, '', 0, 0, 49, 60, 'The book ends as it began, with a keeper and a saying from the Book of Tides.');
