-- The TAROT database (English): spreads T<NAME> (coordinates for a 1280x1024 screen) and the deck
-- CLUDUS TRIUMPHORUM (ID 1 = the back, ID n + 2 = card n). build.sh runs it from src/Resources.
BEGIN;
CREATE TABLE [TCRUZ CELTA] (POSICION INTEGER PRIMARY KEY AUTOINCREMENT, REPRESENTA TEXT, EXPLICACION MEMO, X INT NOT NULL, Y INT NOT NULL);
INSERT INTO [TCRUZ CELTA] VALUES
(1,'Present','What is happening now.',500,430),
(2,'Challenge','What crosses the way.',540,460),
(3,'Foundation','The root of the question.',500,620),
(4,'Past','What is passing away.',320,430),
(5,'Goal','What can be reached.',500,240),
(6,'Near future','What is coming.',680,430),
(7,'Self','The querent''s attitude.',900,790),
(8,'Surroundings','The influence of others.',900,600),
(9,'Hopes and fears','What is wished or feared.',900,410),
(10,'Outcome','Where it all leads.',900,220);
CREATE TABLE [TCELESTE] (POSICION INTEGER PRIMARY KEY AUTOINCREMENT, REPRESENTA TEXT, EXPLICACION MEMO, X INT NOT NULL, Y INT NOT NULL);
INSERT INTO [TCELESTE] VALUES
(1,'House I','The person and character.',220,446),
(2,'House II','Money and possessions.',271,626),
(3,'House III','Communication and siblings.',410,758),
(4,'House IV','Home and family.',600,806),
(5,'House V','Love and creativity.',790,758),
(6,'House VI','Work and health.',929,626),
(7,'House VII','Partner and associates.',980,446),
(8,'House VIII','Changes and inheritance.',929,266),
(9,'House IX','Travel and studies.',790,134),
(10,'House X','Career and standing.',600,86),
(11,'House XI','Friends and plans.',410,134),
(12,'House XII','Hidden things and fears.',271,266),
(13,'Synthesis','The meaning of the whole.',600,446);
CREATE TABLE [TTRES CARTAS] (POSICION INTEGER PRIMARY KEY AUTOINCREMENT, REPRESENTA TEXT, EXPLICACION MEMO, X INT NOT NULL, Y INT NOT NULL);
INSERT INTO [TTRES CARTAS] VALUES
(1,'Past','What led here.',400,440),
(2,'Present','What is happening now.',600,440),
(3,'Future','What may come.',800,440);
CREATE TABLE [CLUDUS TRIUMPHORUM] (ID INTEGER PRIMARY KEY, ARCANO TEXT, SIGNIFICADO MEMO, IMAGEN OLEOBJECT);
INSERT INTO [CLUDUS TRIUMPHORUM] VALUES
(1,'BACK','The back of the deck.',readfile('LUDUSTRIUMPHORUMMONTON.png')),
(2,'THE FOOL','Beginning, freedom, impulse.',readfile('LUDUSTRIUMPHORUM00.png')),
(3,'THE MAGICIAN','Skill, initiative, will.',readfile('LUDUSTRIUMPHORUM01.png')),
(4,'THE HIGH PRIESTESS','Intuition, secrets, knowledge.',readfile('LUDUSTRIUMPHORUM02.png')),
(5,'THE EMPRESS','Fertility, abundance, beauty.',readfile('LUDUSTRIUMPHORUM03.png')),
(6,'THE EMPEROR','Authority, order, firmness.',readfile('LUDUSTRIUMPHORUM04.png')),
(7,'THE HIEROPHANT','Counsel, tradition, teaching.',readfile('LUDUSTRIUMPHORUM05.png')),
(8,'THE LOVERS','Choice, love, union.',readfile('LUDUSTRIUMPHORUM06.png')),
(9,'THE CHARIOT','Progress, victory, control.',readfile('LUDUSTRIUMPHORUM07.png')),
(10,'JUSTICE','Balance, truth, decision.',readfile('LUDUSTRIUMPHORUM08.png')),
(11,'THE HERMIT','Prudence, search, solitude.',readfile('LUDUSTRIUMPHORUM09.png')),
(12,'WHEEL OF FORTUNE','Change, cycles, luck.',readfile('LUDUSTRIUMPHORUM10.png')),
(13,'STRENGTH','Courage, self-control, energy.',readfile('LUDUSTRIUMPHORUM11.png')),
(14,'THE HANGED MAN','Pause, sacrifice, a new view.',readfile('LUDUSTRIUMPHORUM12.png')),
(15,'DEATH','Ending, transformation, renewal.',readfile('LUDUSTRIUMPHORUM13.png')),
(16,'TEMPERANCE','Moderation, harmony, patience.',readfile('LUDUSTRIUMPHORUM14.png')),
(17,'THE DEVIL','Temptation, bonds, desire.',readfile('LUDUSTRIUMPHORUM15.png')),
(18,'THE TOWER','Upheaval, surprise, release.',readfile('LUDUSTRIUMPHORUM16.png')),
(19,'THE STAR','Hope, inspiration, calm.',readfile('LUDUSTRIUMPHORUM17.png')),
(20,'THE MOON','Illusion, doubt, imagination.',readfile('LUDUSTRIUMPHORUM18.png')),
(21,'THE SUN','Joy, success, clarity.',readfile('LUDUSTRIUMPHORUM19.png')),
(22,'JUDGEMENT','Rebirth, calling, reckoning.',readfile('LUDUSTRIUMPHORUM20.png')),
(23,'THE WORLD','Fulfilment, achievement, journey.',readfile('LUDUSTRIUMPHORUM21.png'));
COMMIT;
