-- Template project database newMSEWallsDB.mdb at schema version 3, made by the build with sqlite3.
-- Jet types are written as the declared types the OleDb stand-in maps to its CLR types:
-- INT (Long) -> Int32, VARCHAR (Text) / MEMO -> String, YESNO -> Boolean, DATETIME -> DateTime.
-- IDs are plain keys chosen by the code (no AutoNumber); columns that loads put into controls have defaults.

CREATE TABLE tblVersion (Version INT, PRIMARY KEY (Version));
INSERT INTO tblVersion (Version) VALUES (3);

CREATE TABLE MSEWallGeneral (
  ID INT NOT NULL PRIMARY KEY,
  WallNumber VARCHAR(255) DEFAULT '',
  WallType INT DEFAULT 0,
  GPSCoordinatesWest VARCHAR(255) DEFAULT '',
  GPSCoordinatesNorth VARCHAR(255) DEFAULT '',
  GPSDatum MEMO DEFAULT '',
  StateRoute VARCHAR(255) DEFAULT '',
  Address VARCHAR(255) DEFAULT '',
  MilePost VARCHAR(255) DEFAULT '',
  MaxHeightFt VARCHAR(30),
  MaxLengthFt VARCHAR(30),
  NumberOfCoupons VARCHAR(30) DEFAULT '0'
);

CREATE TABLE GeneralInspection (
  ID INT NOT NULL PRIMARY KEY,
  WallID INT,
  InspectionDate DATETIME DEFAULT CURRENT_TIMESTAMP,
  InspectorNames VARCHAR(255) DEFAULT '',
  Observations MEMO DEFAULT ''
);

CREATE TABLE DrainageInspection (
  InspectionID INT NOT NULL PRIMARY KEY,
  WallID INT,
  WaterNearToeOfWall INT DEFAULT -1,
  CatchBasinsBlocked INT DEFAULT -1,
  CulvertsProtruding INT DEFAULT -1,
  VerticalDrainsThroughBackfill INT DEFAULT -1,
  ErosionAtBase INT DEFAULT -1,
  ErosionAlongWingWalls INT DEFAULT -1,
  WaterFlowAlongBase INT DEFAULT -1,
  InsufficientDistanceBetweenSprinklersAndWall INT DEFAULT -1,
  BackfillOrJointFabricSaturated INT DEFAULT -1,
  VegitationGrowingAroundPanelJoints INT DEFAULT -1,
  DeckDrainsOnTopBlocked INT DEFAULT -1,
  WaterCanEnterTheWallBetweenCopingAndSlab INT DEFAULT -1,
  EvidenceOfFillWashingThroughDrainPipes INT DEFAULT -1,
  Notes MEMO DEFAULT ''
);

CREATE TABLE MSEWallJointsInspection (
  InspectionID INT NOT NULL PRIMARY KEY,
  WallID INT,
  BackfillIsAccumulatingAtBaseOfWall INT DEFAULT -1,
  JointsAreWideEnoughToSeeBackfill INT DEFAULT -1,
  ExposedBackfillIsVisibleInHorizontalJoints INT DEFAULT -1,
  VisibleTearsInFabric INT DEFAULT -1,
  BackfillOrWaterLeaksThroughTearsInFabric INT DEFAULT -1,
  JointsHaveNonUniformHorizontalSpacing INT DEFAULT -1,
  JointsHaveNonUniformVerticalSpacing INT DEFAULT -1,
  PanelsAreOffsetAtJoints INT DEFAULT -1,
  FabricAppearsBrittleOrOverSunExposed INT DEFAULT -1,
  BackfillIsAccumulatingAtBaseMeasure VARCHAR(255) DEFAULT '',
  JointsHaveNonUniformHorizontalSpacingMeasure VARCHAR(255) DEFAULT '',
  JointsHaveNonUniformVerticalSpacingMeasure VARCHAR(255) DEFAULT '',
  PanelsAreOffsetAtJointsMeasure VARCHAR(255) DEFAULT '',
  FabricAppearsBrittleOrOverSunExposedMeasure VARCHAR(255) DEFAULT '',
  Notes MEMO DEFAULT ''
);

CREATE TABLE WallFacingInspection (
  InspectionID INT NOT NULL PRIMARY KEY,
  WallID INT,
  PanelsAreBuiltTiltUp INT DEFAULT -1,
  ThereIsExcessiveCrackingInPanels INT DEFAULT -1,
  CracksContinueVerticallyThroughAdjacentPanels INT DEFAULT -1,
  CracksContinueHorizontallyThroughAdjacentPanels INT DEFAULT -1,
  PanelsAreMakingContactWithEachother INT DEFAULT -1,
  PanelCornersPoppedOffByContactWithAdjacentPanel INT DEFAULT -1,
  CrackSpacingSuggestsDifferentialSettlement INT DEFAULT -1,
  OverlyingCopingExhibitsVerticalOffset INT DEFAULT -1,
  CopingAndParapetsAreLooseOrDetaching INT DEFAULT -1,
  PanelsMayFallOff INT DEFAULT -1,
  PanelsExhibitBulging INT DEFAULT -1,
  TippingAtTopOrBottomOfWall INT DEFAULT -1,
  ExcessiveDegradationOfWallPanelFaces INT DEFAULT -1,
  CracksContinueVerticallyThroughAdjacentPanelsMeasure VARCHAR(255) DEFAULT '',
  CracksContinueHoricontallyThroughAdjacentPanelsMeasure VARCHAR(255) DEFAULT '',
  TippingAtTopOrBottomOfWallMeasurement VARCHAR(255) DEFAULT '',
  Notes MEMO DEFAULT ''
);

CREATE TABLE MSETopOfWallInspection (
  InspectionID INT NOT NULL PRIMARY KEY,
  WallID INT,
  SettlementAtTopOfWall INT DEFAULT -1,
  NonHairlineCracksInCoping INT DEFAULT -1,
  ConstructionJointsInConcreteHaveOpenedUp INT DEFAULT -1,
  LargeGapBetweenSlabAndApproachPavement INT DEFAULT -1,
  JointBetweenWallAndAbutmentHasOpenedUp INT DEFAULT -1,
  CopingOrWallIsPullingAwayFromPavementAndRoadway INT DEFAULT -1,
  NonHairlineCracksInCopingMeasure VARCHAR(255) DEFAULT '',
  ConstructionJointsInConcreteHaveOpenedUpMeasure VARCHAR(255) DEFAULT '',
  LargeGapBetweenSlabAndApproachPavementMeasure VARCHAR(255) DEFAULT '',
  JointBetweenWallAndAbutmentHasOpenedUpMeasure VARCHAR(255) DEFAULT '',
  CopingOrWallIsPullingAwayFromPavementAndRoadwayMeasure VARCHAR(255) DEFAULT '',
  Notes MEMO DEFAULT ''
);

CREATE TABLE FoundationConditionsAndStabilityInspection (
  InspectionID INT NOT NULL PRIMARY KEY,
  WallID INT,
  WhatIsTheLocationOrDepthOfLevelPad INT DEFAULT -1,
  LevelingPadExposed INT DEFAULT -1,
  CrackingIsInLevelingPad INT DEFAULT -1,
  NoFourFootBenchAlongBaseOfWall INT DEFAULT -1,
  SlopeIsGreaterThanH1_5V1InFrontOfWall INT DEFAULT -1,
  MaxSlopeInFrontOfWall INT DEFAULT -1,
  MaxSlopeBehindWall INT DEFAULT -1,
  WhatIsTheLocationOrDepthOfLevelPadMeasure VARCHAR(255) DEFAULT '',
  CrackingIsInLevelingPadMeasure VARCHAR(255) DEFAULT '',
  NoFourFootBenchAlongBaseOfWallMeasure VARCHAR(255) DEFAULT '',
  MaxSlopeInFrontOfWallMeasure VARCHAR(255) DEFAULT '',
  MaxSlopeBehindWallMeasure VARCHAR(255) DEFAULT '',
  MaxHeightOfWallBurialLineAboveSurroundingGroundMeasure VARCHAR(255) DEFAULT '',
  Notes MEMO DEFAULT ''
);

CREATE TABLE MetalCorrosionInspection (
  InspectionID INT NOT NULL PRIMARY KEY,
  WallID INT,
  ExcessiveCorrosionOnGuardRailsOrExposedMetals INT DEFAULT -1,
  SignificantRustStainsAlongFace INT DEFAULT -1,
  MSEStrapsAreExposed INT DEFAULT -1,
  ExposedStrapsExhibitCorrosion INT DEFAULT -1,
  IndicationOfRebarCorrosion INT DEFAULT -1,
  ResitivitySampleTaken YESNO DEFAULT 0,
  ResitivitySampleDepth VARCHAR(255) DEFAULT '',
  Notes MEMO DEFAULT ''
);

CREATE TABLE ImpactandCollisionInspection (
  InspectionID INT NOT NULL PRIMARY KEY,
  WallID INT,
  GuardRailsOrWallProtectionAreInPlaceAtWallBase INT DEFAULT -1,
  WallAppearsToHaveBeenInAnAccident INT DEFAULT -1,
  WallFunctionalityOrIntegrityHasBeenCompromisedByAccident INT DEFAULT -1,
  Notes MEMO DEFAULT ''
);

CREATE TABLE MiscInspection (
  InspectionID INT NOT NULL PRIMARY KEY,
  WallID INT,
  AcuteAnglesArePartOfMSEWall INT DEFAULT -1,
  LayoutIsInAccordanceWithDrawings INT DEFAULT -1,
  PanelsAreCastInPlace INT DEFAULT -1,
  GeofoamUsedOnWallConstruction INT DEFAULT -1,
  ThereAreStructuresNearWallNotIncludedInDrawing INT DEFAULT -1,
  IrrigationUtilitiesOrIntrusionsNotPartOfDrawing INT DEFAULT -1,
  EvidenceOfExcavationNearWall INT DEFAULT -1,
  PropertyOwnersChangedInitialDynamicsOfWall INT DEFAULT -1,
  PilesOrOtherDeckSupportAreInAbutment INT DEFAULT -1,
  DrawingType INT DEFAULT -1,
  DrawingIsAvailable YESNO DEFAULT 0,
  Notes MEMO DEFAULT ''
);

-- Lookups: read with "select *" and no ORDER BY, so a row's position is the value stored in the
-- checklist columns; rows are inserted in display order.
CREATE TABLE Percentage (ID INT NOT NULL PRIMARY KEY, Description VARCHAR(255));
INSERT INTO Percentage (ID, Description) VALUES (1, '0%'), (2, '25%'), (3, '50%'), (4, '75%'), (5, '100%');

CREATE TABLE YesNoUnknown (ID INT NOT NULL PRIMARY KEY, Description VARCHAR(255));
INSERT INTO YesNoUnknown (ID, Description) VALUES (1, 'Yes'), (2, 'No'), (3, 'Unknown');

CREATE TABLE DrawingType (ID INT NOT NULL PRIMARY KEY, Description VARCHAR(255));
INSERT INTO DrawingType (ID, Description) VALUES (1, 'None'), (2, 'Design'), (3, 'As-Built'), (4, 'Shop');

CREATE TABLE InspectionFiles (
  ID INT NOT NULL PRIMARY KEY,
  InspectionID INT,
  WallID INT,
  Description VARCHAR(255) DEFAULT '',
  FileName VARCHAR(255) DEFAULT '',
  IsLargeProject YESNO DEFAULT 0,
  LargeProjectID INT
);

CREATE TABLE InspectionPhoto (
  ID INT NOT NULL PRIMARY KEY,
  InspectionID INT,
  Description VARCHAR(255) DEFAULT '',
  PhotoName VARCHAR(255) DEFAULT ''
);

CREATE TABLE IssuePhoto (
  ID INT NOT NULL PRIMARY KEY,
  InspectionID INT,
  FieldName VARCHAR(255) DEFAULT '',
  PhotoName VARCHAR(255) DEFAULT '',
  Description VARCHAR(255) DEFAULT ''
);

CREATE TABLE LargeProjectFiles (
  ID INT NOT NULL PRIMARY KEY,
  Description VARCHAR(255) DEFAULT '',
  FileName VARCHAR(255) DEFAULT ''
);

-- The wall-file tables: the code names ID, WallID, Description, isLargeProject and LargeProjectID;
-- FileName is kept as in InspectionFiles.
CREATE TABLE MSEWallSituationLayoutFiles (ID INT NOT NULL PRIMARY KEY, WallID INT, Description VARCHAR(255) DEFAULT '', FileName VARCHAR(255) DEFAULT '', isLargeProject YESNO DEFAULT 0, LargeProjectID INT);
CREATE TABLE MSEWallSpecificationsFiles (ID INT NOT NULL PRIMARY KEY, WallID INT, Description VARCHAR(255) DEFAULT '', FileName VARCHAR(255) DEFAULT '', isLargeProject YESNO DEFAULT 0, LargeProjectID INT);
CREATE TABLE MSEWallCalculationFiles (ID INT NOT NULL PRIMARY KEY, WallID INT, Description VARCHAR(255) DEFAULT '', FileName VARCHAR(255) DEFAULT '', isLargeProject YESNO DEFAULT 0, LargeProjectID INT);
CREATE TABLE MSEWallShopDrawingFiles (ID INT NOT NULL PRIMARY KEY, WallID INT, Description VARCHAR(255) DEFAULT '', FileName VARCHAR(255) DEFAULT '', isLargeProject YESNO DEFAULT 0, LargeProjectID INT);
CREATE TABLE MSEWallPhotoFiles (ID INT NOT NULL PRIMARY KEY, WallID INT, Description VARCHAR(255) DEFAULT '', FileName VARCHAR(255) DEFAULT '', isLargeProject YESNO DEFAULT 0, LargeProjectID INT);
CREATE TABLE MSEWallMiscFiles (ID INT NOT NULL PRIMARY KEY, WallID INT, Description VARCHAR(255) DEFAULT '', FileName VARCHAR(255) DEFAULT '', isLargeProject YESNO DEFAULT 0, LargeProjectID INT);

CREATE TABLE ConstructionPhotos (ID INT NOT NULL PRIMARY KEY, WallID INT, Description VARCHAR(255) DEFAULT '', FileName VARCHAR(255) DEFAULT '');
