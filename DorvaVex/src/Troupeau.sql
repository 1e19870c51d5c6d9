-- Schema of a herd file C:\DorvaVex\DB\a<herd>.dsa, as the program reads and writes it.
-- Form_InstalFichier runs each statement through its own OleDbCommand: a statement ends with a
-- semicolon at the end of a line, and lines starting with -- are skipped. Days are the program's
-- day numbers (ClasseDSA.DSADate.DateToJulien): days since 31-12-1840, that is the OLE day + 21548.
-- The views compute today on the same scale.

-- The animal's record. The column order follows the reads by position of ClasseDSA.ANIMAL and of
-- ProduireFichierSynChro; Lact and VelaDepart are read as bytes.
CREATE TABLE Animal (
    AnID INTEGER PRIMARY KEY,
    Numero TEXT(20),
    Nom TEXT(50),
    Controle TEXT(5),
    ATQ TEXT(21),
    Nais INTEGER,
    Statut TEXT(1),
    Lact BYTE,
    Achat INTEGER,
    Autre TEXT(50),
    IndexMere INTEGER,
    IndexPere INTEGER,
    Sexe TEXT(1),
    Photo TEXT(25),
    VelaDepart BYTE);

-- Reserved animal numbered 999 (which the inventories leave out), eliminated: IndexSuivant numbers
-- a new animal Max(AnID)+1, which fails on an empty table.
INSERT INTO Animal (AnID, Numero, Statut, Lact, VelaDepart) VALUES (0, '999', 'E', 0, 0);

-- One event per animal, day and code; Info is its list of CODE|value\ details.
CREATE TABLE Evenement (
    RAnID INTEGER NOT NULL,
    DateE INTEGER NOT NULL,
    Eve TEXT(10) NOT NULL,
    Info LONGTEXT,
    PRIMARY KEY (RAnID, DateE, Eve));

-- One production test per animal and day; DateV is the calving before it.
CREATE TABLE Production (
    RAnID INTEGER NOT NULL,
    DateP INTEGER NOT NULL,
    Poids DOUBLE,
    Hauteur DOUBLE,
    Lait DOUBLE,
    Gras DOUBLE,
    Proteine DOUBLE,
    CCS DOUBLE,
    Uree DOUBLE,
    DateV INTEGER,
    PC305 INTEGER,
    PRIMARY KEY (RAnID, DateP));

-- The calvings (and counted abortions) that vali rewrites, with their lactation number.
CREATE TABLE Velage (
    RAnID INTEGER NOT NULL,
    DateV INTEGER NOT NULL,
    Lact BYTE,
    PRIMARY KEY (RAnID, DateV));

-- Monthly bulk-tank analyses, in the order that ProduireFichierSynChro exports.
CREATE TABLE Reservoir (
    DateR INTEGER PRIMARY KEY,
    Lait DOUBLE,
    Gras DOUBLE,
    Proteine DOUBLE,
    Lactose DOUBLE,
    CCS DOUBLE,
    BactCru DOUBLE,
    BactPast DOUBLE,
    EMCA DOUBLE);

-- One-row table, read by position by ClasseDSA.InfoTroupeau.
CREATE TABLE InfoTroupeau (
    Indicatif TEXT(20),
    NomTroupeau TEXT(50),
    NomProducteur TEXT(50),
    Adresse TEXT(100),
    Ville TEXT(50),
    Province TEXT(50),
    CodePostal TEXT(10),
    Telephone TEXT(20),
    TelephoneNuit TEXT(20),
    Fax TEXT(20),
    Courriel TEXT(100),
    CP12 TEXT(50),
    CCL TEXT(50),
    NoControle TEXT(20),
    NoRepertoire TEXT(20),
    NipControle TEXT(20),
    FPLQ TEXT(20),
    NIM TEXT(20),
    Veterinaire TEXT(50),
    CPvet TEXT(50),
    AlimCompagnie TEXT(50),
    AlimResponsable TEXT(50),
    AlimTel TEXT(20),
    AlimFax TEXT(20),
    AlimCourriel TEXT(100),
    CtrlCompagnie TEXT(50),
    CtrlResponsable TEXT(50),
    CtrlTel TEXT(20),
    CtrlFax TEXT(20),
    CtrlCourriel TEXT(100),
    TraiteCompagnie TEXT(50),
    TraiteResponsable TEXT(50),
    TraiteTel TEXT(20),
    TraiteFax TEXT(20),
    TraiteCourriel TEXT(100),
    TraiteDesc TEXT(255),
    NombreAnimaux INTEGER);

INSERT INTO InfoTroupeau (NombreAnimaux) VALUES (0);

-- One-row table, read by position by ClasseDSA.Selecteurs. The check boxes are BIT (-1 true,
-- 0 false); the delays are text, empty until the Selecteurs screen fills them in.
CREATE TABLE Selecteurs (
    Cle TEXT(10),
    CreationAutoVeau BIT,
    PurSang BIT,
    ControleMammite BIT,
    ControleMaladie BIT,
    Stabulation TEXT(50),
    ControleLaitier TEXT(50),
    Selection TEXT(1),
    Avortement BIT,
    CycleAnormal BIT,
    PostPartum TEXT(10),
    RetardVelage TEXT(10),
    AnoestrusTaure TEXT(10),
    AnoestrusTaureSans TEXT(10),
    AnoestrusVache TEXT(10),
    AnoestrusVacheSans TEXT(10),
    Gestation TEXT(10),
    SailliesRepetees TEXT(10),
    VerificationGst TEXT(10),
    ConfirmationGst TEXT(10),
    Probleme BIT,
    ExmPreSaillie TEXT(10),
    ChaleurTaure TEXT(10),
    ChaleurVache TEXT(10),
    PeriodeAttenteVache TEXT(10),
    PeriodeAttentePrimipare TEXT(10),
    PeriodeAttenteTaure TEXT(10),
    ExmLocomoteur BIT,
    ExmMammaire BIT,
    CCSMinimum TEXT(10),
    CCSAugmentation TEXT(10),
    CCSMaximum TEXT(10));

-- Selection picks the identifier shown: 1 number, 2 name, 3 control, 4 ATQ.
INSERT INTO Selecteurs (Selection, CreationAutoVeau, PurSang, ControleMammite, ControleMaladie, Avortement, CycleAnormal, Probleme, ExmLocomoteur, ExmMammaire) VALUES ('1', 0, 0, 0, 0, 0, 0, 0, 0, 0);

-- Management actions, filled by the outside expert engine and read by the program. Action, Fait,
-- Codes and Info are the columns that ClasseDSA.REGIE writes.
CREATE TABLE Regie (
    Ind INTEGER,
    Ranid INTEGER,
    ID TEXT(50),
    Datee INTEGER,
    TypeAction TEXT(10),
    Detail TEXT(255),
    Etat TEXT(255),
    CodeAentrer TEXT(255),
    Statut TEXT(10),
    Periode TEXT(20),
    Lactation INTEGER,
    CodeChal TEXT(20),
    DernSail INTEGER,
    CodeRXChal TEXT(255),
    DateSailf INTEGER,
    InfoCouleurRoulette TEXT(10),
    InfoAffiRoulette TEXT(255),
    Action TEXT(50),
    Fait TEXT(50),
    Codes TEXT(255),
    Info TEXT(255));

-- Independent tables, in the order that ProduireFichierTableIndependantes exports.
CREATE TABLE Taureaux (
    Ind INTEGER PRIMARY KEY,
    ID TEXT(20),
    [Desc] TEXT(100),
    Flag TEXT(3));

CREATE TABLE Medic (
    Ind INTEGER PRIMARY KEY,
    [Index] TEXT(50),
    [Desc] TEXT(255),
    Flag TEXT(3));

-- Same definitions as CreerTableManquantes.
CREATE TABLE Protocole (
    Ind INTEGER PRIMARY KEY,
    Nom TEXT(50),
    Description TEXT(75),
    Protocole TEXT(250) NOT NULL,
    Flag TEXT(3));

CREATE TABLE Version (
    Numero TEXT(5),
    DateVer TEXT(30),
    Info TEXT(250));

-- Log of the multiple entries.
CREATE TABLE EntreesMultiple (
    Ranid INTEGER,
    DateM INTEGER,
    Code TEXT(50),
    Message TEXT(200));

-- Event-code dictionaries: mcode describes a code, mmcode tells whether it makes an event of its
-- own (0: detail of another one), dict translates a typed code.
CREATE TABLE mcode (
    [Index] TEXT(20),
    [Desc] TEXT(255));

CREATE TABLE mmcode (
    [Index] TEXT(20),
    [Desc] TEXT(255));

CREATE TABLE dict (
    [Index] TEXT(50),
    [Desc] TEXT(255),
    Flag TEXT(3));

-- The code dictionary implied by the program's own code: the event codes that ecverif, vali and the
-- assistants write or that the screens read as events, with the detail codes the assistants and
-- the protocols put in their lines, described by their captions. mmcode: 1 an event of its own, 0 a
-- detail of the event before it, 2\A\B\ an event that goes into event A or B of the same day
-- (MAMM is a reason of REF and ELIM). dict: DYST always goes through it, and a detail that the
-- program writes alone brings its event (a calf sold at birth, an insemination, parasites).
INSERT INTO mcode ([Index], [Desc]) VALUES
    ('NAIS', 'Naissance'),
    ('ACH', 'Achat'),
    ('VELA', 'Vêlage'),
    ('AVOR', 'Avortement'),
    ('DYST', 'Difficulté de vêlage'),
    ('SAIL', 'Saillie'),
    ('SAILF', 'Saillie fécondante'),
    ('SAILA', 'Saillie approximée'),
    ('CHAL', 'Chaleur'),
    ('GST', 'Gestation'),
    ('NGST', 'Non gestante'),
    ('REF', 'Réforme'),
    ('ELIM', 'Élimination'),
    ('TAR', 'Tarissement'),
    ('RX', 'Protocole'),
    ('ECN', 'Écornage'),
    ('PARE', 'Parage d''onglons'),
    ('VACC', 'Vaccination'),
    ('VERM', 'Vermifugation'),
    ('SUPP', 'Vitamines et suppléments'),
    ('SX', 'Signes'),
    ('DIAR', 'Diarrhée'),
    ('FV', 'Fièvre vitulaire'),
    ('HERN', 'Hernie'),
    ('PLOC', 'Problème locomoteur'),
    ('ACC', 'Plaie'),
    ('PRST', 'Parasites'),
    ('OMA', 'Œdème mammaire'),
    ('TT', 'Trauma trayon'),
    ('REGI', 'Régie'),
    ('RP', 'Rétention placentaire'),
    ('PROL', 'Prolapsus utérin'),
    ('PROV', 'Prolapsus vaginal'),
    ('ECMU', 'Écoulement muqueux'),
    ('PREP', 'Problème reproducteur'),
    ('DECH', 'Déchirure'),
    ('TU', 'Torsion utérine'),
    ('POUB', 'Détails sans événement'),
    ('MAMM', 'Mammite'),
    ('COM', 'Commentaire'),
    ('MESS', 'Message'),
    ('GEST', 'Jours de gestation'),
    ('REM', 'Note'),
    ('MER#', 'Numéro de la mère'),
    ('MERN', 'Nom de la mère'),
    ('MERE', 'Enregistrement de la mère'),
    ('TAU#', 'Numéro du père'),
    ('TAUN', 'Nom du père'),
    ('TAUE', 'Enregistrement du père'),
    ('VEN', 'Nom long'),
    ('JU', 'Jumeau'),
    ('FE', 'Femelle'),
    ('MA', 'Mâle'),
    ('MORN', 'Mort né'),
    ('PE', 'Petit'),
    ('MOY', 'Moyen'),
    ('GR', 'Gros'),
    ('EXTE', 'Assistance'),
    ('MAPR', 'Mauvaise présentation'),
    ('EXTV', 'Assistance par le vétérinaire'),
    ('CES', 'Césarienne'),
    ('FETO', 'Foetotomie'),
    ('SN', 'Saillie naturelle'),
    ('ET', 'Implantation d''un embryon'),
    ('SPO', 'Écoulement de sang'),
    ('ECPU', 'Écoulement de pus'),
    ('REP', 'Reproduction'),
    ('AGE', 'Âge'),
    ('AUTR', 'Autre'),
    ('FPRO', 'Faible production'),
    ('CON', 'Conformation'),
    ('TDIF', 'Traite difficile'),
    ('RLOC', 'Problème locomoteur'),
    ('MORT', 'Mort'),
    ('EQUA', 'Équarissage'),
    ('INC', 'Inconnu'),
    ('IM', 'Intra musculaire'),
    ('SC', 'Sous cutané'),
    ('IV', 'Intra veineux'),
    ('PO', 'Per os (Oral)'),
    ('IU', 'Intra-utérin'),
    ('ANAL', 'Analgésique'),
    ('DESI', 'Désinfectant'),
    ('INFM', 'Infusion mammaire'),
    ('MEDI', 'Médicament générique'),
    ('PEN', 'Pénicilline'),
    ('TETR', 'Tétracycline'),
    ('VDIV', 'Vaccin'),
    ('ANTH', 'Vermifugation'),
    ('VITA', 'Vitamine'),
    ('SDIG', 'Signes digestifs'),
    ('BALL', 'Ballonnement'),
    ('ANOR', 'Ne mange pas'),
    ('GUEU', 'Mâchoire'),
    ('MASS', 'Masse'),
    ('OEIL', 'Problèmes oculaires'),
    ('D', 'Oeil droit'),
    ('G', 'Oeil gauche'),
    ('SRES', 'Problèmes respiratoires'),
    ('SDIV', 'Problèmes divers'),
    ('SNER', 'Comportement anormal'),
    ('TEMP', 'Température'),
    ('COND', 'Condition corporelle'),
    ('PEAU', 'Problème cutané'),
    ('GALE', 'Gale'),
    ('LACE', 'Lacération'),
    ('MAM1', 'Stade 1 (lait anormal seulement)'),
    ('MAM2', 'Stade 2 (quartier enflé et lait anormal)'),
    ('MAM3', 'Stade 3 (quartier enflé, lait anormal et animal visiblement malade)'),
    ('SMAM', 'Problème mammaire'),
    ('CULT', 'Échantillon prélevé'),
    ('AVG', 'Avant gauche'),
    ('ARG', 'Arrière gauche'),
    ('AVD', 'Avant droit'),
    ('ARD', 'Arrière droit'),
    ('CMT', 'CMT'),
    ('OMBC', 'Problème nombril'),
    ('SLOC', 'Problème locomoteur'),
    ('CUIS', 'Cuisse'),
    ('GEN', 'Genou'),
    ('JART', 'Jarret'),
    ('BOUL', 'Boulet'),
    ('TALN', 'Talon'),
    ('ONGL', 'Onglon'),
    ('REX', 'Avortement'),
    ('DG29', 'Test DG29'),
    ('RVET', 'Recommendation'),
    ('GNRH', 'Hormones'),
    ('PF2A', 'Hormones'),
    ('X', 'pour x jours'),
    ('BID', 'deux fois par jours'),
    ('ANUL', 'Annuler le traitement'),
    ('ACPT', 'Résultat'),
    ('IA', 'Insémination artificielle'),
    ('VLAI', 'Vente (lait)'),
    ('VABA', 'Abattoir'),
    ('PRSE', 'Parasites autres');

INSERT INTO mmcode ([Index], [Desc]) VALUES
    ('NAIS', '1'),
    ('ACH', '1'),
    ('VELA', '1'),
    ('AVOR', '1'),
    ('DYST', '1'),
    ('SAIL', '1'),
    ('SAILF', '1'),
    ('SAILA', '1'),
    ('CHAL', '1'),
    ('GST', '1'),
    ('NGST', '1'),
    ('REF', '1'),
    ('ELIM', '1'),
    ('TAR', '1'),
    ('RX', '1'),
    ('ECN', '1'),
    ('PARE', '1'),
    ('VACC', '1'),
    ('VERM', '1'),
    ('SUPP', '1'),
    ('SX', '1'),
    ('DIAR', '1'),
    ('FV', '1'),
    ('HERN', '1'),
    ('PLOC', '1'),
    ('ACC', '1'),
    ('PRST', '1'),
    ('OMA', '1'),
    ('TT', '1'),
    ('REGI', '1'),
    ('RP', '1'),
    ('PROL', '1'),
    ('PROV', '1'),
    ('ECMU', '1'),
    ('PREP', '1'),
    ('DECH', '1'),
    ('TU', '1'),
    ('POUB', '1'),
    ('MAMM', '2\REF\ELIM\'),
    ('COM', '0'),
    ('MESS', '0'),
    ('GEST', '0'),
    ('REM', '0'),
    ('MER#', '0'),
    ('MERN', '0'),
    ('MERE', '0'),
    ('TAU#', '0'),
    ('TAUN', '0'),
    ('TAUE', '0'),
    ('VEN', '0'),
    ('JU', '0'),
    ('FE', '0'),
    ('MA', '0'),
    ('MORN', '0'),
    ('PE', '0'),
    ('MOY', '0'),
    ('GR', '0'),
    ('EXTE', '0'),
    ('MAPR', '0'),
    ('EXTV', '0'),
    ('CES', '0'),
    ('FETO', '0'),
    ('SN', '0'),
    ('ET', '0'),
    ('SPO', '0'),
    ('ECPU', '0'),
    ('REP', '0'),
    ('AGE', '0'),
    ('AUTR', '0'),
    ('FPRO', '0'),
    ('CON', '0'),
    ('TDIF', '0'),
    ('RLOC', '0'),
    ('MORT', '0'),
    ('EQUA', '0'),
    ('INC', '0'),
    ('IM', '0'),
    ('SC', '0'),
    ('IV', '0'),
    ('PO', '0'),
    ('IU', '0'),
    ('ANAL', '0'),
    ('DESI', '0'),
    ('INFM', '0'),
    ('MEDI', '0'),
    ('PEN', '0'),
    ('TETR', '0'),
    ('VDIV', '0'),
    ('ANTH', '0'),
    ('VITA', '0'),
    ('SDIG', '0'),
    ('BALL', '0'),
    ('ANOR', '0'),
    ('GUEU', '0'),
    ('MASS', '0'),
    ('OEIL', '0'),
    ('D', '0'),
    ('G', '0'),
    ('SRES', '0'),
    ('SDIV', '0'),
    ('SNER', '0'),
    ('TEMP', '0'),
    ('COND', '0'),
    ('PEAU', '0'),
    ('GALE', '0'),
    ('LACE', '0'),
    ('MAM1', '0'),
    ('MAM2', '0'),
    ('MAM3', '0'),
    ('SMAM', '0'),
    ('CULT', '0'),
    ('AVG', '0'),
    ('ARG', '0'),
    ('AVD', '0'),
    ('ARD', '0'),
    ('CMT', '0'),
    ('OMBC', '0'),
    ('SLOC', '0'),
    ('CUIS', '0'),
    ('GEN', '0'),
    ('JART', '0'),
    ('BOUL', '0'),
    ('TALN', '0'),
    ('ONGL', '0'),
    ('REX', '0'),
    ('DG29', '0'),
    ('RVET', '0'),
    ('GNRH', '0'),
    ('PF2A', '0'),
    ('X', '0'),
    ('BID', '0'),
    ('ANUL', '0'),
    ('ACPT', '0');

INSERT INTO dict ([Index], [Desc]) VALUES
    ('DYST', 'DYST'),
    ('IA', 'SAIL\IA'),
    ('VLAI', 'ELIM\VLAI'),
    ('VABA', 'ELIM\VABA'),
    ('PRSE', 'PRST\PRSE');

-- Pick lists; ClassListeDeChoix drops this table and builds it again with SELECT INTO.
CREATE TABLE ListeDeChoix (
    info1 TEXT(255),
    info2 TEXT(255),
    tri TEXT(50),
    [TYPE] TEXT(20));

-- Tables of which ClasseDSA reads only the key.
CREATE TABLE Limbes (
    Cle INTEGER);

CREATE TABLE ActesRegie (
    Cle INTEGER);

-- Last calving of each animal that has one, and its days in milk (JEL).
CREATE VIEW VelaD AS
SELECT RAnID, Max(DateV) AS VelaD,
       CAST(julianday('now', 'localtime') - 2415018.5 AS INTEGER) + 21548 - Max(DateV) AS JEL
FROM Velage
GROUP BY RAnID;

-- Days since the last breeding (SAIL, SAILF, SAILA) after the last calving.
CREATE VIEW Inven_JDS AS
SELECT e.RAnID AS ranid,
       CAST(julianday('now', 'localtime') - 2415018.5 AS INTEGER) + 21548 - Max(e.DateE) AS JDS
FROM Evenement AS e LEFT JOIN VelaD AS v ON v.RAnID = e.RAnID
WHERE e.Eve IN ('SAIL', 'SAILF', 'SAILA') AND (v.VelaD IS NULL OR e.DateE > v.VelaD)
GROUP BY e.RAnID;

-- Number of breedings since the last calving in VelaD (all of them when there is none).
CREATE VIEW NBSAIL_depuis_VELAD AS
SELECT e.RAnID AS ranid, Count(*) AS NBSail
FROM Evenement AS e LEFT JOIN VelaD AS v ON v.RAnID = e.RAnID
WHERE e.Eve IN ('SAIL', 'SAILF', 'SAILA') AND (v.VelaD IS NULL OR e.DateE > v.VelaD)
GROUP BY e.RAnID;

-- Number of breedings of the current cycle: after the last VELA, AVOR or NAIS (as NombreSail).
CREATE VIEW Inven_NBSail AS
SELECT e.RAnID AS RAnID, Count(*) AS NBSail
FROM Evenement AS e
WHERE e.Eve IN ('SAIL', 'SAILF', 'SAILA')
  AND e.DateE > (SELECT Max(d.DateE) FROM Evenement AS d WHERE d.RAnID = e.RAnID AND d.Eve IN ('VELA', 'AVOR', 'NAIS'))
GROUP BY e.RAnID;

-- Calving intervals: column n holds "start|days|end", from the start of lactation n (the birth for
-- n = 0, else the calving of lactation n) to the calving of lactation n + 1. An unknown bound stays
-- empty (printf writes a NULL as nothing), and "||" marks a lactation without calving.
CREATE VIEW IVV AS
SELECT ranid,
       printf('%s|%s|%s', S0, S1 - S0, S1) AS [0],
       printf('%s|%s|%s', S1, S2 - S1, S2) AS [1],
       printf('%s|%s|%s', S2, S3 - S2, S3) AS [2],
       printf('%s|%s|%s', S3, S4 - S3, S4) AS [3],
       printf('%s|%s|%s', S4, S5 - S4, S5) AS [4],
       printf('%s|%s|%s', S5, S6 - S5, S6) AS [5],
       printf('%s|%s|%s', S6, S7 - S6, S7) AS [6],
       printf('%s|%s|%s', S7, S8 - S7, S8) AS [7],
       printf('%s|%s|%s', S8, S9 - S8, S9) AS [8],
       printf('%s|%s|%s', S9, S10 - S9, S10) AS [9],
       printf('%s|%s|%s', S10, S11 - S10, S11) AS [10],
       printf('%s|%s|%s', S11, S12 - S11, S12) AS [11],
       printf('%s|%s|%s', S12, S13 - S12, S13) AS [12],
       printf('%s|%s|%s', S13, S14 - S13, S14) AS [13],
       printf('%s|%s|%s', S14, S15 - S14, S15) AS [14],
       printf('%s|%s|%s', S15, S16 - S15, S16) AS [15],
       printf('%s|%s|%s', S16, S17 - S16, S17) AS [16]
FROM (SELECT a.AnID AS ranid, a.Nais AS S0,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 1) AS S1,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 2) AS S2,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 3) AS S3,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 4) AS S4,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 5) AS S5,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 6) AS S6,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 7) AS S7,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 8) AS S8,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 9) AS S9,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 10) AS S10,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 11) AS S11,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 12) AS S12,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 13) AS S13,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 14) AS S14,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 15) AS S15,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 16) AS S16,
             (SELECT v.DateV FROM Velage AS v WHERE v.RAnID = a.AnID AND v.Lact = 17) AS S17
      FROM Animal AS a) AS s;

-- Data of the production chart: one test with measures per row, with its lactation (that of the
-- calving DateV, else VelaDepart), LACTGR3 (1, 2, 3 and over), its days in milk (JEL, and JEL10J in
-- 10-day steps), L2S (linear score of the CCS in thousands: log2(CCS/100) + 3) and MATURE (the
-- 305-day milk PC305 per day).
CREATE VIEW GraphProdDonnees AS
SELECT RAnID, DateP AS [DATE], Achat AS ACHAT, LACT,
       CASE WHEN LACT >= 3 THEN 3 ELSE LACT END AS LACTGR3,
       DateP - DateV AS JEL,
       ((DateP - DateV) / 10) * 10 AS JEL10J,
       Lait AS LAIT, Gras AS GRAS, Proteine AS PROTEINE, CCS AS CCS, Uree AS UREE,
       CASE WHEN CCS > 0 THEN log2(CCS / 100.0) + 3 END AS L2S,
       PC305 / 305.0 AS MATURE
FROM (SELECT p.RAnID, p.DateP, p.DateV, p.Lait, p.Gras, p.Proteine, p.CCS, p.Uree, p.PC305, a.Achat,
             COALESCE((SELECT v.Lact FROM Velage AS v WHERE v.RAnID = p.RAnID AND v.DateV = p.DateV), a.VelaDepart) AS LACT
      FROM Production AS p INNER JOIN Animal AS a ON a.AnID = p.RAnID
      WHERE p.DateV IS NOT NULL
        AND (p.Lait IS NOT NULL OR p.Gras IS NOT NULL OR p.Proteine IS NOT NULL OR p.CCS IS NOT NULL OR p.Uree IS NOT NULL)) AS g;
