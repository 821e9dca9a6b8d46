-- Rows of the Generic EDM Metric master database (values in mm); the schema is EdmGeneric.sql.
INSERT INTO [Machines] VALUES ('M1','Generic 2-axis',1),('M2','Generic 4-axis',1);
INSERT INTO [Wire Types] VALUES ('W1','Brass 0.25','M1',1),('W2','Brass 0.20','M2',1);
INSERT INTO [Material Type] VALUES ('T1','Steel','W1',1),('T2','Tungsten','W1',1),('T3','Steel','W2',1);
INSERT INTO [Process] VALUES ('P1','Die','T1',1),('P2','Punch','T1',1),('P3','Die','T3',1);
INSERT INTO [Taper] VALUES ('A1','0','P1',1),('A2','5','P1',1),('A3','0','P3',1);
INSERT INTO [Material Thickness] VALUES ('MT1','10','A1',1),('MT2','20','A1',1),('MT3','50','A3',1);
INSERT INTO [Tolerance] VALUES ('TL1','0.010','MT1',1),('TL2','0.005','MT1',1),('TL3','0.010','MT3',1);
INSERT INTO [Standard Cuts] VALUES
  ('C1','TL1','0',110,4.0,NULL,0,0,1),
  ('C2','TL1','1',112,6.5,0.14,0,0,1),
  ('C3','TL1','2',114,8.0,0.128,0,0,1),
  ('C4','TL2','0',110,4.0,NULL,0,0,1),
  ('C5','TL2','1',112,6.5,0.145,0,0,1),
  ('C6','TL2','2',114,8.0,0.132,0,0,1),
  ('C7','TL2','3',116,9.0,0.125,0,0,1),
  ('C8','TL3','0',108,3.5,NULL,0,0,1),
  ('C9','TL3','1',111,6.0,0.138,0,0,1);
