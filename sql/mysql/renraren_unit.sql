-- RenraRen: the database of an installation (renraren_unit) - the scheduled services of each unit
-- and their settings, the published results and the replicated clients. Plain MySQL;
-- scripts/setup.sh loads it when the database is new.

-- A service (Id_service, as ExecutaServico dispatches it) of a unit (NumUnidade = CentroLocal):
-- due when LastExecute + Periodo minutes is past.
CREATE TABLE servicerun (
    ID_ServiceRun INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    Id_service INT NOT NULL,
    NumUnidade INT NOT NULL,
    Ativo TINYINT NOT NULL DEFAULT 1,
    Periodo INT NOT NULL DEFAULT 1440,
    LastExecute DATETIME NOT NULL DEFAULT '2000-01-01 00:00:00',
    VersaoRenraRen VARCHAR(30) NULL,
    KEY (NumUnidade, Id_service)
);

CREATE TABLE servicesettings (
    ID_ServiceSettings INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    Id_ServiceRun INT NOT NULL,
    NomeSetting VARCHAR(100) NOT NULL,
    Valor MEDIUMTEXT NULL,
    KEY (Id_ServiceRun)
);

-- One CSV row of a published result (id_query) of a centre, in order.
CREATE TABLE resultados (
    ID_Resultado INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    id_query INT NOT NULL,
    centro INT NOT NULL,
    resultado TEXT NULL,
    ordem INT NOT NULL,
    KEY (centro, id_query)
);

-- The club's clients (atletas) as service 34 replicates them.
CREATE TABLE clientes (
    IDcliente INT NOT NULL PRIMARY KEY,
    IDstatus INT NULL,
    IDperfil INT NULL,
    IDprofissao INT NULL,
    IDgestor INT NULL,
    IDcomercial INT NULL,
    IDprofessor INT NULL,
    IDtecnico INT NULL,
    IDnif INT NULL,
    IDnacionalidade INT NULL,
    IDempresa INT NULL,
    IDiban INT NULL,
    IDuserBloqueio INT NULL,
    NumCliente INT NULL,
    NumProspect INT NULL,
    DataCliente DATE NULL,
    DataProspect DATE NULL,
    Nome VARCHAR(200) NULL,
    Sexo VARCHAR(1) NULL,
    DataNascimento DATE NULL,
    Naturalidade VARCHAR(100) NULL,
    DocIdNum VARCHAR(50) NULL,
    Telemovel VARCHAR(50) NULL,
    Telefone VARCHAR(50) NULL,
    Emergencia VARCHAR(200) NULL,
    Email VARCHAR(200) NULL,
    Morada VARCHAR(300) NULL,
    Lugar VARCHAR(100) NULL,
    CodigoPostal VARCHAR(20) NULL,
    Localidade VARCHAR(100) NULL,
    Nota TEXT NULL,
    NotaBloqueio TEXT NULL,
    Codbar VARCHAR(50) NULL,
    Codpin VARCHAR(20) NULL,
    Bloqueado TINYINT NULL,
    NaoEnviaSMS TINYINT NULL,
    NaoEnviaEmail TINYINT NULL,
    Centro INT NULL,
    CentroLocal INT NULL
);

-- Unit 1 (the CentroLocal of HC) with two services, not active until an admin turns them on:
-- 7 (monthly visits) and 33 (KPIs to FitnessKPI, pointed at the local receiver; values written
-- with Main.Encripta like the other settings).
INSERT INTO servicerun (ID_ServiceRun, Id_service, NumUnidade, Ativo, Periodo) VALUES (1, 7, 1, 0, 1440), (2, 33, 1, 0, 1440);
INSERT INTO servicesettings (Id_ServiceRun, NomeSetting, Valor) VALUES
    (2, 'User', '2B2B'),
    (2, 'Pwd', '2B2B'),
    (2, 'Servidor', '2B3C35267F706B7E6D677C7F64756D65757B78796F6A392D3B3135213C21352A'),
    (2, 'IdUnidade', '1');
