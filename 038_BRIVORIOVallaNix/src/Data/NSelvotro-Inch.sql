-- Rows of the Selvotro Inch master database (values in inch); the schema is Selvotro.sql.
INSERT INTO [Machines] VALUES ('M1','Selvotro S-350',1),('M2','Selvotro S-500',1);
INSERT INTO [Wire Types] VALUES ('W1','Brass 0.20','M1',1),('W2','Brass 0.25','M1',1),('W3','Coated 0.25','M2',1);
INSERT INTO [Material Type] VALUES ('T1','Steel','W1',1),('T2','Aluminium','W1',1),('T3','Steel','W2',1);
INSERT INTO [Machining Method] VALUES ('MM1','Die','T1',1),('MM2','Punch','T1',1),('MM3','Die','T2',1);
INSERT INTO [Workpiece Thickness] VALUES ('WT1','0.8','MM1',1),('WT2','0.2','MM1',1),('WT3','1.6','MM1',1),('WT4','0.4','MM1',1),('WT5','0.4','MM3',1);
INSERT INTO [Angle] VALUES ('A1','0','WT1',1),('A2','5','WT1',1),('A3','0','WT2',1),('A4','0','WT5',1);
INSERT INTO [Tolerance] VALUES ('TL1','0.0004','A1',1),('TL2','0.0002','A1',1),('TL3','0.0004','A3',1),('TL4','0.0004','A4',1);
INSERT INTO [Standard Cuts] VALUES
  ('C1','TL1','0',110,NULL,0,0,1),
  ('C2','TL1','1',112,0.0053,0,0,1),
  ('C3','TL1','2',114,0.0049,0,0,1),
  ('C4','TL2','0',110,NULL,0,0,1),
  ('C5','TL2','1',112,0.0055,0,0,1),
  ('C6','TL2','2',114,0.005,0,0,1),
  ('C7','TL2','3',116,0.0048,0,0,1),
  ('C8','TL3','0',108,NULL,0,0,1),
  ('C9','TL3','1',111,0.0051,0,0,1),
  ('C10','TL4','0',105,NULL,0,0,1),
  ('C11','TL4','1',107,0.0059,0,0,1),
  ('C12','TL4','2',109,0.0055,0,0,1);
