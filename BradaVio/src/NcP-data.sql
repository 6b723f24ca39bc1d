-- NcP-data.sql: schema and master rows of the database NcP-data.mdb, as SQLite text.
-- The build (BradaVio.vbproj, target MakeNcPData) makes the database file NcP-data.mdb beside the
-- program from this text with the sqlite3 command line; the program opens it through the OleDb
-- stand-in (stubs/OleDb.vb). Tables, fields and the saved query q_PillarList are those the
-- program's SQL and DataTable reads use; field types follow how the code uses them
-- (Yes/No -> BOOLEAN, Long -> INT, Double -> DOUBLE, Text -> TEXT).
-- The master rows (T_...) are plain working sample rows, enough to select a column base and
-- calculate; they are not a published product catalogue. Units as the code reads them:
-- lengths D, d1, d2, t, tm1 in cm (shown x10 as mm), forces Ty, Tu in tf and allowable stresses
-- in tf/cm2 (both shown x9.80665), PillarSize and pedestal sizes in mm, bar names = bar size.

-- Work tables (emptied and refilled by the program) ------------------------------------------

CREATE TABLE Tm_CommonInfo (
    ArticleName TEXT,
    DateandTime TEXT,
    ChargeName TEXT,
    FcValue DOUBLE DEFAULT 0
);

CREATE TABLE Tm_PillarList (
    ManagementID INT DEFAULT 0,
    PillarName TEXT,
    XMark INT DEFAULT 0,
    YMark INT DEFAULT 0,
    PillarModel TEXT,
    PillarMaterial TEXT,
    CalreLinModel TEXT,
    GammaCoefficientX DOUBLE DEFAULT 0,
    GammaCoefficientY DOUBLE DEFAULT 0,
    Indication BOOLEAN DEFAULT 0,
    Remarks TEXT,
    HowtoInput BOOLEAN DEFAULT 0,
    AutoCalc BOOLEAN DEFAULT 0,
    [Select] BOOLEAN DEFAULT 0,
    PillarShow BOOLEAN DEFAULT 0,
    [Ultimateα] DOUBLE DEFAULT 0,
    AutoHaikin INT DEFAULT 0,
    AutoInput BOOLEAN DEFAULT 0,
    TadanCalc BOOLEAN DEFAULT 0,
    ColumnLoc TEXT,
    CorT TEXT,
    ColumnGroup TEXT,
    ReinforcementRadius TEXT,
    ReinforcementNumberX INT DEFAULT 0,
    ReinforcementNumberY INT DEFAULT 0,
    ReinforcementMaterial TEXT,
    HoopRadius TEXT,
    HoopNumberX INT DEFAULT 0,
    HoopNumberY INT DEFAULT 0,
    HoopMaterial TEXT,
    HoopPitch TEXT,
    HookNum INT DEFAULT 0,
    FootingbeamRadius INT DEFAULT 0,
    FootingbeamMaterial TEXT,
    FootingbeamNum INT DEFAULT 0,
    BaseStirDiameter INT DEFAULT 0,
    BaseStirMaterial TEXT,
    BaseStirNum INT DEFAULT 0,
    BaseStirPitch INT DEFAULT 0,
    RCPillarSize DOUBLE DEFAULT 0,
    RCPillarMinimumSize DOUBLE DEFAULT 0,
    RCPillarInterval DOUBLE DEFAULT 0,
    AutoCalc2 BOOLEAN DEFAULT 0,
    caseHandbook INT DEFAULT 0,
    caseHandbookBase INT DEFAULT 0,
    NCResult TEXT,
    RCResult TEXT
);

-- Stresses per pillar; Tm_StrengthCaluculationSI2 has the same fields in the same order
-- (the program copies one into the other with INSERT ... SELECT *).
CREATE TABLE Tm_StrengthCaluculationSI (
    ManagementID INT DEFAULT 0,
    X_AxialStressLong DOUBLE DEFAULT 0, X_MomentStressLong DOUBLE DEFAULT 0, X_ShearStressLong DOUBLE DEFAULT 0,
    X_AxialStressEarthquake DOUBLE DEFAULT 0, X_AxialStressEarthquake2 DOUBLE DEFAULT 0,
    X_MomentStressEarthquake DOUBLE DEFAULT 0, X_MomentStressEarthquake2 DOUBLE DEFAULT 0,
    X_ShearStressEarthquake DOUBLE DEFAULT 0, X_ShearStressEarthquake2 DOUBLE DEFAULT 0,
    X_AxialStressShort DOUBLE DEFAULT 0, X_AxialStressShort2 DOUBLE DEFAULT 0,
    X_MomentStressShort DOUBLE DEFAULT 0, X_MomentStressShort2 DOUBLE DEFAULT 0,
    X_ShearStressShort DOUBLE DEFAULT 0, X_ShearStressShort2 DOUBLE DEFAULT 0,
    X_AxialStressUltimate DOUBLE DEFAULT 0, X_AxialStressUltimate2 DOUBLE DEFAULT 0,
    X_MomentStressUltimate DOUBLE DEFAULT 0, X_MomentStressUltimate2 DOUBLE DEFAULT 0,
    X_ShearStressUltimate DOUBLE DEFAULT 0, X_ShearStressUltimate2 DOUBLE DEFAULT 0,
    Y_AxialStressLong DOUBLE DEFAULT 0, Y_MomentStressLong DOUBLE DEFAULT 0, Y_ShearStressLong DOUBLE DEFAULT 0,
    Y_AxialStressEarthquake DOUBLE DEFAULT 0, Y_AxialStressEarthquake2 DOUBLE DEFAULT 0,
    Y_MomentStressEarthquake DOUBLE DEFAULT 0, Y_MomentStressEarthquake2 DOUBLE DEFAULT 0,
    Y_ShearStressEarthquake DOUBLE DEFAULT 0, Y_ShearStressEarthquake2 DOUBLE DEFAULT 0,
    Y_AxialStressShort DOUBLE DEFAULT 0, Y_AxialStressShort2 DOUBLE DEFAULT 0,
    Y_MomentStressShort DOUBLE DEFAULT 0, Y_MomentStressShort2 DOUBLE DEFAULT 0,
    Y_ShearStressShort DOUBLE DEFAULT 0, Y_ShearStressShort2 DOUBLE DEFAULT 0,
    Y_AxialStressUltimate DOUBLE DEFAULT 0, Y_AxialStressUltimate2 DOUBLE DEFAULT 0,
    Y_MomentStressUltimate DOUBLE DEFAULT 0, Y_MomentStressUltimate2 DOUBLE DEFAULT 0,
    Y_ShearStressUltimate DOUBLE DEFAULT 0, Y_ShearStressUltimate2 DOUBLE DEFAULT 0
);

CREATE TABLE Tm_StrengthCaluculationSI2 (
    ManagementID INT DEFAULT 0,
    X_AxialStressLong DOUBLE DEFAULT 0, X_MomentStressLong DOUBLE DEFAULT 0, X_ShearStressLong DOUBLE DEFAULT 0,
    X_AxialStressEarthquake DOUBLE DEFAULT 0, X_AxialStressEarthquake2 DOUBLE DEFAULT 0,
    X_MomentStressEarthquake DOUBLE DEFAULT 0, X_MomentStressEarthquake2 DOUBLE DEFAULT 0,
    X_ShearStressEarthquake DOUBLE DEFAULT 0, X_ShearStressEarthquake2 DOUBLE DEFAULT 0,
    X_AxialStressShort DOUBLE DEFAULT 0, X_AxialStressShort2 DOUBLE DEFAULT 0,
    X_MomentStressShort DOUBLE DEFAULT 0, X_MomentStressShort2 DOUBLE DEFAULT 0,
    X_ShearStressShort DOUBLE DEFAULT 0, X_ShearStressShort2 DOUBLE DEFAULT 0,
    X_AxialStressUltimate DOUBLE DEFAULT 0, X_AxialStressUltimate2 DOUBLE DEFAULT 0,
    X_MomentStressUltimate DOUBLE DEFAULT 0, X_MomentStressUltimate2 DOUBLE DEFAULT 0,
    X_ShearStressUltimate DOUBLE DEFAULT 0, X_ShearStressUltimate2 DOUBLE DEFAULT 0,
    Y_AxialStressLong DOUBLE DEFAULT 0, Y_MomentStressLong DOUBLE DEFAULT 0, Y_ShearStressLong DOUBLE DEFAULT 0,
    Y_AxialStressEarthquake DOUBLE DEFAULT 0, Y_AxialStressEarthquake2 DOUBLE DEFAULT 0,
    Y_MomentStressEarthquake DOUBLE DEFAULT 0, Y_MomentStressEarthquake2 DOUBLE DEFAULT 0,
    Y_ShearStressEarthquake DOUBLE DEFAULT 0, Y_ShearStressEarthquake2 DOUBLE DEFAULT 0,
    Y_AxialStressShort DOUBLE DEFAULT 0, Y_AxialStressShort2 DOUBLE DEFAULT 0,
    Y_MomentStressShort DOUBLE DEFAULT 0, Y_MomentStressShort2 DOUBLE DEFAULT 0,
    Y_ShearStressShort DOUBLE DEFAULT 0, Y_ShearStressShort2 DOUBLE DEFAULT 0,
    Y_AxialStressUltimate DOUBLE DEFAULT 0, Y_AxialStressUltimate2 DOUBLE DEFAULT 0,
    Y_MomentStressUltimate DOUBLE DEFAULT 0, Y_MomentStressUltimate2 DOUBLE DEFAULT 0,
    Y_ShearStressUltimate DOUBLE DEFAULT 0, Y_ShearStressUltimate2 DOUBLE DEFAULT 0
);

CREATE TABLE Tm_KeyplanLabel (
    Mark TEXT,
    MarkNo INT DEFAULT 0,
    MarkLabel TEXT
);

-- Saved query: the pillar list with the X and Y axis labels.
CREATE VIEW q_PillarList AS
    SELECT Tm_PillarList.*, LX.MarkLabel AS MarkLabelX, LY.MarkLabel AS MarkLabelY
    FROM Tm_PillarList
    LEFT JOIN Tm_KeyplanLabel AS LX ON LX.Mark = 'X' AND LX.MarkNo = Tm_PillarList.XMark
    LEFT JOIN Tm_KeyplanLabel AS LY ON LY.Mark = 'Y' AND LY.MarkNo = Tm_PillarList.YMark;

-- Master tables ----------------------------------------------------------------------------

-- Steel columns: PillarModel ends in "x<plate thickness mm>"; PillarSize is the outer size in mm.
CREATE TABLE T_PillarMasterListP (
    ManagementID INT DEFAULT 0,
    PillarModel TEXT,
    PillarSize DOUBLE DEFAULT 0,
    PillarClassification TEXT
);
INSERT INTO T_PillarMasterListP VALUES (1, '□-400x400x16', 400, '角形鋼管');
INSERT INTO T_PillarMasterListP VALUES (2, '□-400x400x19', 400, '角形鋼管');
INSERT INTO T_PillarMasterListP VALUES (3, '□-400x400x22', 400, '角形鋼管');
INSERT INTO T_PillarMasterListP VALUES (4, '□-500x500x22', 500, '角形鋼管');
INSERT INTO T_PillarMasterListP VALUES (5, '□-500x500x25', 500, '角形鋼管');
INSERT INTO T_PillarMasterListP VALUES (6, 'φ-400x12', 400, '円形鋼管');
INSERT INTO T_PillarMasterListP VALUES (7, 'φ-400x16', 400, '円形鋼管');

-- Column materials by classification (names the calculation knows).
CREATE TABLE T_PillarMaterialList (
    ManagementID INT DEFAULT 0,
    PillarClassification TEXT,
    PillarMaterial TEXT
);
INSERT INTO T_PillarMaterialList VALUES (1, '角形鋼管', 'BCR295');
INSERT INTO T_PillarMaterialList VALUES (2, '角形鋼管', 'BCP235');
INSERT INTO T_PillarMaterialList VALUES (3, '角形鋼管', 'BCP325');
INSERT INTO T_PillarMaterialList VALUES (4, '角形鋼管', 'STKR400');
INSERT INTO T_PillarMaterialList VALUES (5, '角形鋼管', 'STKR490');
INSERT INTO T_PillarMaterialList VALUES (6, '円形鋼管', 'STK400');
INSERT INTO T_PillarMaterialList VALUES (7, '円形鋼管', 'STK490');
INSERT INTO T_PillarMaterialList VALUES (8, '円形鋼管', 'STKN400');
INSERT INTO T_PillarMaterialList VALUES (9, '円形鋼管', 'STKN490');

-- Material names met in an import, mapped to the program's names.
CREATE TABLE T_MaterialChangeList (
    ManagementID INT DEFAULT 0,
    PillarClassification TEXT,
    Material TEXT,
    PillarMaterial TEXT
);
INSERT INTO T_MaterialChangeList VALUES (1, '角形鋼管', 'BCR', 'BCR295');
INSERT INTO T_MaterialChangeList VALUES (2, '角形鋼管', 'BCP', 'BCP325');
INSERT INTO T_MaterialChangeList VALUES (3, '円形鋼管', 'STK', 'STK400');

-- Column bases. CalreLinModel is "<type>-<column size>-<bolts+letter>-<bolt size>";
-- CalreLinNumber is the bolt count, CalreLinNumberSize the bolt size, fixedBaseType the letter
-- of the anchor plate (keys such as "30a" in the program's tables).
CREATE TABLE T_CalreLinMasterListP (
    ManagementID INT DEFAULT 0,
    CalreLinModel TEXT,
    PillarClassification TEXT,
    PillarSize DOUBLE DEFAULT 0,
    CalreLinNumber INT DEFAULT 0,
    CalreLinNumberSize INT DEFAULT 0,
    D DOUBLE DEFAULT 0,
    d1 DOUBLE DEFAULT 0,
    d2 DOUBLE DEFAULT 0,
    t DOUBLE DEFAULT 0,
    tm1 DOUBLE DEFAULT 0,
    Ty DOUBLE DEFAULT 0,
    Tu DOUBLE DEFAULT 0,
    fixedBaseType TEXT
);
INSERT INTO T_CalreLinMasterListP VALUES (1, 'PK-400-4A-30', '角形鋼管', 400, 4, 30, 60, 48, 48, 4.0, 5.0, 13.2, 22.4, 'a');
INSERT INTO T_CalreLinMasterListP VALUES (2, 'PK-400-8B-30', '角形鋼管', 400, 8, 30, 65, 50, 30, 4.0, 5.0, 13.2, 22.4, 'b');
INSERT INTO T_CalreLinMasterListP VALUES (3, 'PK-500-4A-36', '角形鋼管', 500, 4, 36, 72, 58, 58, 4.5, 5.0, 19.2, 32.7, 'a');
INSERT INTO T_CalreLinMasterListP VALUES (4, 'PK-500-12A-36', '角形鋼管', 500, 12, 36, 80, 62, 40, 5.0, 5.0, 19.2, 32.7, 'a');
INSERT INTO T_CalreLinMasterListP VALUES (5, 'PM-400-4A-30', '円形鋼管', 400, 4, 30, 60, 48, 48, 4.0, 5.0, 13.2, 22.4, 'a');

-- Standard RC pedestal per column base: Comp(ression) and Pull (tension) sides. Bar and hoop
-- names are bar sizes (rows of T_BeamList); NumInside/NumSide/NumCorner are the main bar
-- counts for an inner, side and corner column (per face: (count + 4) / 4).
CREATE TABLE T_StandardCombinationP (
    ManagementID INT DEFAULT 0,
    CalreLinModel TEXT,
    CalreLinNumber INT DEFAULT 0,
    ReinforcementCompRadius TEXT,
    ReinforcementCompMaterial TEXT,
    ReinforcementCompNumInside INT DEFAULT 0,
    ReinforcementCompNumSide INT DEFAULT 0,
    ReinforcementCompNumCorner INT DEFAULT 0,
    ReinforcementPullRadius TEXT,
    ReinforcementPullMaterial TEXT,
    ReinforcementPullNumInside INT DEFAULT 0,
    ReinforcementPullNumSide INT DEFAULT 0,
    ReinforcementPullNumCorner INT DEFAULT 0,
    HoopRadiusComp TEXT,
    HoopMaterialComp TEXT,
    HoopNumberXComp INT DEFAULT 0,
    HoopNumberYComp INT DEFAULT 0,
    HoopPitchComp TEXT,
    RCCompPillarSize DOUBLE DEFAULT 0,
    HoopRadiusPull TEXT,
    HoopMaterialPull TEXT,
    HoopNumberXPull INT DEFAULT 0,
    HoopNumberYPull INT DEFAULT 0,
    HoopPitchPull TEXT,
    RCPullPillarSize DOUBLE DEFAULT 0,
    RCPillarMinimumSize DOUBLE DEFAULT 0,
    MainBeamStalapRadius INT DEFAULT 0,
    MainBeamStalapMaterial TEXT,
    MainBeamStalapNum INT DEFAULT 0,
    MainBeamStalapPitch INT DEFAULT 0,
    FootingbeamRadius INT DEFAULT 0,
    FootingbeamMaterial TEXT,
    FootingbeamNum INT DEFAULT 0
);
INSERT INTO T_StandardCombinationP VALUES (1, 'PK-400-4A-30', 4,
    '22', 'SD345', 12, 12, 12, '22', 'SD345', 12, 12, 12,
    '13', 'SD295A', 2, 2, '100', 700, '13', 'SD295A', 2, 2, '100', 700, 650,
    13, 'SD295A', 2, 200, 22, 'SD345', 4);
INSERT INTO T_StandardCombinationP VALUES (2, 'PK-400-8B-30', 8,
    '25', 'SD345', 12, 12, 12, '25', 'SD345', 12, 12, 12,
    '13', 'SD295A', 2, 2, '100', 800, '13', 'SD295A', 2, 2, '100', 800, 750,
    13, 'SD295A', 2, 200, 25, 'SD345', 4);
INSERT INTO T_StandardCombinationP VALUES (3, 'PK-500-4A-36', 4,
    '25', 'SD345', 12, 12, 12, '25', 'SD345', 12, 12, 12,
    '13', 'SD295A', 2, 2, '100', 850, '13', 'SD295A', 2, 2, '100', 850, 800,
    13, 'SD295A', 2, 200, 25, 'SD345', 4);
INSERT INTO T_StandardCombinationP VALUES (4, 'PK-500-12A-36', 12,
    '29', 'SD390', 12, 12, 12, '29', 'SD390', 12, 12, 12,
    '13', 'SD295A', 2, 2, '100', 900, '13', 'SD295A', 2, 2, '100', 900, 850,
    13, 'SD295A', 2, 200, 25, 'SD345', 4);
INSERT INTO T_StandardCombinationP VALUES (5, 'PM-400-4A-30', 4,
    '22', 'SD345', 12, 12, 12, '22', 'SD345', 12, 12, 12,
    '13', 'SD295A', 2, 2, '100', 700, '13', 'SD295A', 2, 2, '100', 700, 650,
    13, 'SD295A', 2, 200, 22, 'SD345', 4);

-- Deformed bars: BeamName is the bar size, BeamRadius the outer diameter (mm), BeamArea the
-- section (cm2); ReinforcementUse/HoopUse say which lists offer it.
CREATE TABLE T_BeamList (
    ManagementID INT DEFAULT 0,
    BeamName TEXT,
    BeamRadius DOUBLE DEFAULT 0,
    BeamArea DOUBLE DEFAULT 0,
    ReinforcementUse BOOLEAN DEFAULT 0,
    HoopUse BOOLEAN DEFAULT 0
);
INSERT INTO T_BeamList VALUES (1, '10', 11, 0.71, FALSE, TRUE);
INSERT INTO T_BeamList VALUES (2, '13', 14, 1.27, FALSE, TRUE);
INSERT INTO T_BeamList VALUES (3, '16', 18, 1.99, TRUE, TRUE);
INSERT INTO T_BeamList VALUES (4, '19', 21, 2.87, TRUE, FALSE);
INSERT INTO T_BeamList VALUES (5, '22', 25, 3.87, TRUE, FALSE);
INSERT INTO T_BeamList VALUES (6, '25', 28, 5.07, TRUE, FALSE);
INSERT INTO T_BeamList VALUES (7, '29', 33, 6.42, TRUE, FALSE);
INSERT INTO T_BeamList VALUES (8, '32', 36, 7.94, TRUE, FALSE);

-- Bar materials: allowable stresses in tf/cm2 (long and short term, axial and shear). With
-- Reinforcementcheck set, bars of size ReinforcementName and over take BeamAxialStressLong2.
CREATE TABLE T_BeamMaterialList (
    ManagementID INT DEFAULT 0,
    BeamMaterialName TEXT,
    BeamAxialStressLong DOUBLE DEFAULT 0,
    BeamAxialStressLong2 DOUBLE DEFAULT 0,
    BeamShearStressLong DOUBLE DEFAULT 0,
    BeamAxialStressShort DOUBLE DEFAULT 0,
    BeamShearStressShort DOUBLE DEFAULT 0,
    Reinforcementcheck BOOLEAN DEFAULT 0,
    ReinforcementName INT DEFAULT 0
);
INSERT INTO T_BeamMaterialList VALUES (1, 'SD295A', 2.0, 2.0, 2.0, 3.0, 3.0, FALSE, 0);
INSERT INTO T_BeamMaterialList VALUES (2, 'SD345', 2.2, 2.0, 2.0, 3.5, 3.5, TRUE, 29);
INSERT INTO T_BeamMaterialList VALUES (3, 'SD390', 2.2, 2.0, 2.0, 4.0, 4.0, TRUE, 29);
