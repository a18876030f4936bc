-- Settings.mdb beside the client: the default layouts that a user named prg saves (nsClient.clsSettingsGest).
-- Made at build time as the Jet stand-in keeps an Access file (stubs/jet).
create table settings (chiave nvarchar(255) primary key, valore varbinary(max))
