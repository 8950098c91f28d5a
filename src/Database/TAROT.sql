-- The TAROT database (Spanish): spreads T<NAME> (coordinates for a 1280x1024 screen) and the deck
-- CLUDUS TRIUMPHORUM (ID 1 = the back, ID n + 2 = card n). build.sh runs it from src/Resources.
BEGIN;
CREATE TABLE [TCRUZ CELTA] (POSICION INTEGER PRIMARY KEY AUTOINCREMENT, REPRESENTA TEXT, EXPLICACION MEMO, X INT NOT NULL, Y INT NOT NULL);
INSERT INTO [TCRUZ CELTA] VALUES
(1,'Situación actual','Lo que ocurre ahora.',500,430),
(2,'Obstáculo','Lo que se cruza en el camino.',540,460),
(3,'Base','El origen de la cuestión.',500,620),
(4,'Pasado','Lo que va quedando atrás.',320,430),
(5,'Meta','Lo que se puede alcanzar.',500,240),
(6,'Futuro próximo','Lo que está por llegar.',680,430),
(7,'Uno mismo','La actitud del consultante.',900,790),
(8,'Entorno','La influencia de los demás.',900,600),
(9,'Esperanzas y temores','Lo que se desea o se teme.',900,410),
(10,'Resultado','Hacia dónde lleva todo.',900,220);
CREATE TABLE [TCELESTE] (POSICION INTEGER PRIMARY KEY AUTOINCREMENT, REPRESENTA TEXT, EXPLICACION MEMO, X INT NOT NULL, Y INT NOT NULL);
INSERT INTO [TCELESTE] VALUES
(1,'Casa I','La persona y su carácter.',220,446),
(2,'Casa II','El dinero y los bienes.',271,626),
(3,'Casa III','La comunicación y los hermanos.',410,758),
(4,'Casa IV','El hogar y la familia.',600,806),
(5,'Casa V','El amor y la creatividad.',790,758),
(6,'Casa VI','El trabajo y la salud.',929,626),
(7,'Casa VII','La pareja y los socios.',980,446),
(8,'Casa VIII','Los cambios y las herencias.',929,266),
(9,'Casa IX','Los viajes y los estudios.',790,134),
(10,'Casa X','La profesión y la posición.',600,86),
(11,'Casa XI','Los amigos y los proyectos.',410,134),
(12,'Casa XII','Lo oculto y los miedos.',271,266),
(13,'Síntesis','El sentido del conjunto.',600,446);
CREATE TABLE [TTRES CARTAS] (POSICION INTEGER PRIMARY KEY AUTOINCREMENT, REPRESENTA TEXT, EXPLICACION MEMO, X INT NOT NULL, Y INT NOT NULL);
INSERT INTO [TTRES CARTAS] VALUES
(1,'Pasado','Lo que ha llevado hasta aquí.',400,440),
(2,'Presente','Lo que ocurre ahora.',600,440),
(3,'Futuro','Lo que puede venir.',800,440);
CREATE TABLE [CLUDUS TRIUMPHORUM] (ID INTEGER PRIMARY KEY, ARCANO TEXT, SIGNIFICADO MEMO, IMAGEN OLEOBJECT);
INSERT INTO [CLUDUS TRIUMPHORUM] VALUES
(1,'REVERSO','El reverso de la baraja.',readfile('LUDUSTRIUMPHORUMMONTON.png')),
(2,'EL LOCO','Comienzo, libertad, impulso.',readfile('LUDUSTRIUMPHORUM00.png')),
(3,'EL MAGO','Habilidad, iniciativa, voluntad.',readfile('LUDUSTRIUMPHORUM01.png')),
(4,'LA SACERDOTISA','Intuición, secreto, saber.',readfile('LUDUSTRIUMPHORUM02.png')),
(5,'LA EMPERATRIZ','Fecundidad, abundancia, belleza.',readfile('LUDUSTRIUMPHORUM03.png')),
(6,'EL EMPERADOR','Autoridad, orden, firmeza.',readfile('LUDUSTRIUMPHORUM04.png')),
(7,'EL PAPA','Consejo, tradición, enseñanza.',readfile('LUDUSTRIUMPHORUM05.png')),
(8,'LOS ENAMORADOS','Elección, amor, unión.',readfile('LUDUSTRIUMPHORUM06.png')),
(9,'EL CARRO','Avance, victoria, dominio.',readfile('LUDUSTRIUMPHORUM07.png')),
(10,'LA JUSTICIA','Equilibrio, verdad, decisión.',readfile('LUDUSTRIUMPHORUM08.png')),
(11,'EL ERMITAÑO','Prudencia, búsqueda, soledad.',readfile('LUDUSTRIUMPHORUM09.png')),
(12,'LA RUEDA DE LA FORTUNA','Cambio, ciclo, suerte.',readfile('LUDUSTRIUMPHORUM10.png')),
(13,'LA FUERZA','Valor, dominio de sí, energía.',readfile('LUDUSTRIUMPHORUM11.png')),
(14,'EL COLGADO','Pausa, sacrificio, otra mirada.',readfile('LUDUSTRIUMPHORUM12.png')),
(15,'LA MUERTE','Final, transformación, renovación.',readfile('LUDUSTRIUMPHORUM13.png')),
(16,'LA TEMPLANZA','Moderación, armonía, paciencia.',readfile('LUDUSTRIUMPHORUM14.png')),
(17,'EL DIABLO','Tentación, ataduras, deseo.',readfile('LUDUSTRIUMPHORUM15.png')),
(18,'LA TORRE','Ruptura, sorpresa, liberación.',readfile('LUDUSTRIUMPHORUM16.png')),
(19,'LA ESTRELLA','Esperanza, inspiración, calma.',readfile('LUDUSTRIUMPHORUM17.png')),
(20,'LA LUNA','Ilusión, dudas, imaginación.',readfile('LUDUSTRIUMPHORUM18.png')),
(21,'EL SOL','Alegría, éxito, claridad.',readfile('LUDUSTRIUMPHORUM19.png')),
(22,'EL JUICIO','Renacer, llamada, balance.',readfile('LUDUSTRIUMPHORUM20.png')),
(23,'EL MUNDO','Plenitud, logro, viaje.',readfile('LUDUSTRIUMPHORUM21.png'));
COMMIT;
