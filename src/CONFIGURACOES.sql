-- Settings of the update server, read by Form1's Get_BD_* functions.
CREATE TABLE CONFIGURACOES (
    BD_updateServer NVARCHAR(255),
    BD_updateFileName NVARCHAR(255),
    BD_changesFileName NVARCHAR(255),
    BD_updateUserName NVARCHAR(255),
    BD_updatePassword NVARCHAR(255)
);
