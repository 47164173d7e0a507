-- Stand-in tables of the maker's services, in the customer database: the users of the sign-in
-- service (CRLgnMgr80) and the service-pack control (CRSvcPack), with their seed rows.
CREATE TABLE CR_USUARIO (usrID VARCHAR(25) NOT NULL PRIMARY KEY, usrSenha VARCHAR(10), usrNivel INTEGER, usrPrivilegio VARCHAR(10));
INSERT INTO CR_USUARIO VALUES ('ADMIN', 'admin', 0, 'TOTAL');
INSERT INTO CR_USUARIO VALUES ('SUPORTE', 'suporte', 2, 'TOTAL');
INSERT INTO CR_USUARIO VALUES ('CONSULTA', 'consulta', 1, 'LEITURA');
CREATE TABLE CR_CONTROLE (ctlVersao VARCHAR(10), ctlUltimoServico INTEGER);
INSERT INTO CR_CONTROLE VALUES ('770', 20);
