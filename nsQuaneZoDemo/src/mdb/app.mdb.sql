-- app.mdb beside the client: the comuni list of the address fields (module.lists l.comuni), a small sample.
-- Made at build time as the Jet stand-in keeps an Access file (stubs/jet).
create table comuni (cap nvarchar(5), comune nvarchar(100), provincia nvarchar(2), frazione nvarchar(100))
GO
insert into comuni (cap, comune, provincia, frazione) values ('00100', 'Roma', 'RM', '')
insert into comuni (cap, comune, provincia, frazione) values ('20100', 'Milano', 'MI', '')
insert into comuni (cap, comune, provincia, frazione) values ('10100', 'Torino', 'TO', '')
insert into comuni (cap, comune, provincia, frazione) values ('80100', 'Napoli', 'NA', '')
insert into comuni (cap, comune, provincia, frazione) values ('40100', 'Bologna', 'BO', '')
insert into comuni (cap, comune, provincia, frazione) values ('50100', 'Firenze', 'FI', '')
insert into comuni (cap, comune, provincia, frazione) values ('16100', 'Genova', 'GE', '')
insert into comuni (cap, comune, provincia, frazione) values ('30100', 'Venezia', 'VE', '')
insert into comuni (cap, comune, provincia, frazione) values ('30170', 'Venezia', 'VE', 'Mestre')
insert into comuni (cap, comune, provincia, frazione) values ('35100', 'Padova', 'PD', '')
insert into comuni (cap, comune, provincia, frazione) values ('37100', 'Verona', 'VR', '')
insert into comuni (cap, comune, provincia, frazione) values ('70100', 'Bari', 'BA', '')
