CREATE TABLE Details ([Description] VARCHAR(255), Abbreviation VARCHAR(10), DBVersion INTEGER DEFAULT 1);
CREATE TABLE Bible ([Book] INTEGER NOT NULL, Chapter INTEGER NOT NULL, Verse INTEGER NOT NULL, VerseText TEXT);
CREATE INDEX idx_Bible_Reference ON Bible([Book], Chapter, Verse);