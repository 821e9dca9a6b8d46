-- Rows of the Fenrilia Metric USA master database (values in mm); the schema is 008's EdmGeneric.sql (the same tables).
INSERT INTO [Machines] VALUES ('M1','Fenrilia F-40',1),('M2','Fenrilia F-60',1);
INSERT INTO [Wire Types] VALUES ('W1','Brass 0.25','M1',1),('W2','Coated 0.25','M1',1),('W3','Brass 0.30','M2',1);
INSERT INTO [Material Type] VALUES ('T1','Steel','W1',1),('T2','Titanium','W1',1),('T3','Steel','W2',1);
INSERT INTO [Process] VALUES ('P1','Die','T1',1),('P2','Punch','T3',1);
INSERT INTO [Taper] VALUES ('A1','0','P1',1),('A2','3','P1',1),('A3','0','P2',1);
INSERT INTO [Material Thickness] VALUES ('MT1','10','A1',1),('MT2','25','A1',1),('MT3','50','A3',1);
INSERT INTO [Tolerance] VALUES ('TL1','0.010','MT1',1),('TL2','0.005','MT1',1),('TL3','0.010','MT3',1);
INSERT INTO [Standard Cuts] VALUES
  ('C1','TL1','0',120,5.0,NULL,0,0,1),
  ('C2','TL1','1',122,7.0,0.15,0,0,1),
  ('C3','TL1','2',124,9.0,0.135,0,0,1),
  ('C4','TL2','0',120,5.0,NULL,0,0,1),
  ('C5','TL2','1',122,7.0,0.155,0,0,1),
  ('C6','TL2','2',124,9.0,0.14,0,0,1),
  ('C7','TL2','3',126,10.0,0.13,0,0,1),
  ('C8','TL3','0',118,4.5,NULL,0,0,1),
  ('C9','TL3','1',121,6.5,0.148,0,0,1);
