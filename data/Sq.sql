-- StudyPro study questions (built to Sq-<ORG>.datadb beside StudyPro.exe by data/Data.targets, one per org).
-- Refx = the text database's VerseKey.

CREATE TABLE Control (ControlDriver TEXT NOT NULL, ControlVersion TEXT, ControlTitle TEXT);

-- SqQuestion: a "/" splits it; the list shows only the text after the first "/", the quiz both parts.
-- SqAnswer: one answer a line (lines joined by a line feed), each line ">quote [Hb c:v]": the quote as it
-- stands in the verse (found by IndexOfRawwords), the reference in brackets read by ModSt.RefHighLow.
CREATE TABLE Sq (SqKey INTEGER PRIMARY KEY, SqChapterx INTEGER NOT NULL, SqRefx INTEGER NOT NULL,
  SqQuestion TEXT NOT NULL, SqAnswer TEXT NOT NULL);

-- ============================================================================================
-- The study questions on the sample text "Harbor" (every chapter has 12 verses: Refx = (C - 1) * 12 + N).
-- ============================================================================================
INSERT INTO Control (ControlDriver, ControlVersion, ControlTitle) VALUES ('Hb', '1', 'Harbor');

CREATE TEMP TABLE Q (C INTEGER, N INTEGER, Question TEXT, Answer TEXT);
INSERT INTO Q (C, N, Question, Answer) VALUES
(1, 1, 'Harbor 1:1 - /Who kept the harbor?', '>a woman named Marin [Hb 1:1]'),
(1, 2, 'What could Marin see from her window?', '>the light on Kell Point [Hb 1:2]'),
(1, 3, 'What did Marin count every evening and every morning?', '>the boats as they came home [Hb 1:3]' || char(10) || '>counted them again as they went out [Hb 1:3]'),
(1, 4, 'Harbor 1:4 - /What did Marin tell the fishermen to watch?', '>Watch the sky in the west [Hb 1:4]'),
(1, 8, 'How long had Bram kept the light?', '>forty years [Hb 1:8]'),
(2, 2, 'What was black, and what was white?', '>The clouds were black [Hb 2:2]' || char(10) || '>the waves were white [Hb 2:2]'),
(2, 3, 'Harbor 2:3 - /What was the name of the boat of Tobias?', '>the Swallow [Hb 2:3]'),
(2, 7, 'Who came running from the market?', '>The widow Hale [Hb 2:7]'),
(2, 11, 'What did Marin give the widow, and where was it to burn?', '>gave her lantern to the widow [Hb 2:11]' || char(10) || '>at the end of the pier [Hb 2:11]'),
(3, 3, 'What did Marin do as she climbed the tower?', '>counting the steps as Bram counted them [Hb 3:3]'),
(3, 8, 'What was in the box under the window?', '>oil [Hb 3:8]' || char(10) || '>a new wick [Hb 3:8]' || char(10) || '>a spare glass [Hb 3:8]'),
(3, 11, 'Harbor 3:11 - /With what did Marin light the flame?', '>the last match in the box [Hb 3:11]'),
(3, 12, 'What did Bram say when the light shone out again?', '>The sea gives and the sea takes [Hb 3:12]' || char(10) || '>the light keeps watch [Hb 3:12]'),
(4, 2, 'Who cried "Look!"?', '>the younger son [Hb 4:2]'),
(4, 5, 'Where was the second light?', '>at the end of the pier [Hb 4:5]'),
(4, 7, 'Harbor 4:7 - /What did the Swallow come through?', '>the gap between the Gray Rocks [Hb 4:7]'),
(4, 9, 'Where did they pull the boat?', '>onto the sand [Hb 4:9]'),
(4, 12, 'Why did the brother and the sister say nothing more?', '>for there was nothing more to say [Hb 4:12]'),
(5, 2, 'Where had Captain Ordo sailed?', '>to Ashford and back [Hb 5:2]'),
(5, 7, 'What did the council of Saltmere ask Marin to keep?', '>both the harbor and the light [Hb 5:7]'),
(5, 9, 'Harbor 5:9 - /How old was Elsa, and what was she like?', '>nine years old [Hb 5:9]' || char(10) || '>quick and careful [Hb 5:9]'),
(5, 12, 'What is written in the Book of Tides about the night?', '>Keep watch by night [Hb 5:12]' || char(10) || '>the morning will find you faithful [Hb 5:12]');

INSERT INTO Sq (SqChapterx, SqRefx, SqQuestion, SqAnswer)
  SELECT C, (C - 1) * 12 + N, Question, Answer FROM Q ORDER BY C, N;
