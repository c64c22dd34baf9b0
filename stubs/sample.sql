-- Sample row for the database stand-in: the update server on this machine, the info and changes
-- files on the local FTP server (stubs/ftp), its user, and its password "segredo" as SimpleCrypt stores it.
INSERT INTO CONFIGURACOES VALUES ('localhost', 'ftp://127.0.0.1:2121/info.txt', 'ftp://127.0.0.1:2121/changes.txt', 'pelvalix', 'óåçòåäï');
