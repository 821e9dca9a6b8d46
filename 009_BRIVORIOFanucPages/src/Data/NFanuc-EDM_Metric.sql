-- Rows of the Fanuc Metric master database (thickness in mm); the schema is Fanuc.sql.
INSERT INTO [Wire Types] VALUES ('W1','Brass 0.20',1),('W2','Brass 0.25',1);
INSERT INTO [Material Type] VALUES ('T1','Steel','W1',1),('T2','Tungsten','W1',1),('T3','Steel','W2',1);
INSERT INTO [Material Thickness] VALUES ('MT1','10','T1',1),('MT2','20','T1',1),('MT3','50','T3',1);
INSERT INTO [Number Of Cuts] VALUES ('N1',2,'MT1',1),('N2',3,'MT1',1),('N3',1,'MT3',1);
INSERT INTO [Cutting Conditions] VALUES ('CC1','Rough and finish','N1',2,1),('CC2','Fine finish','N2',3,1),('CC3','Standard','N2',3,1),('CC4','One cut','N3',1,1);
INSERT INTO [Standard Cuts] VALUES ('C1','CC1','0',201,0,1),('C2','CC1','1',251,0,1),('C3','CC2','0',201,0,1),('C4','CC2','1',252,0,1),('C5','CC2','2',262,0,1),('C6','CC3','0',202,0,1),('C7','CC3','1',253,0,1),('C8','CC3','2',263,0,1),('C9','CC4','0',205,0,1);
