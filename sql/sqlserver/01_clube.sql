-- Club database HC: members, staff, settings and the tables the RenraRen services and ZALRILIX
-- read and write. Plain Transact-SQL, loaded as sqlcmd would load it (batches split by GO).

-- Settings of the installation. NomeFuncao is the key; id_Terminal is set for per-terminal values
-- (printers) and NULL for the global ones.
CREATE TABLE settings (
    NomeFuncao nvarchar(100) NOT NULL,
    Valor nvarchar(max) NULL,
    id_Terminal int NULL
)
GO
-- Rows every run needs: the local centre (suffix of the ids, Centro/CentroLocal columns) and
-- whether the installation numbers ids as one centre (1) or with the centre suffix (0).
INSERT INTO settings (NomeFuncao, Valor, id_Terminal) VALUES ('CentroLocal', '1', NULL)
GO
INSERT INTO settings (NomeFuncao, Valor, id_Terminal) VALUES ('MultiCentro', '0', NULL)
GO
-- Addresses of the outside web services ZALRILIX posts to (push notifications, the tax
-- authority's series service), here the local HTTP receiver; without a row the code's own
-- address is used.
INSERT INTO settings (NomeFuncao, Valor, id_Terminal) VALUES ('UrlNotificacoes', 'http://127.0.0.1:8089/hc/php/registar_notificacoes.php', NULL)
GO
INSERT INTO settings (NomeFuncao, Valor, id_Terminal) VALUES ('UrlSeriesAT', 'http://127.0.0.1:8089/SeriesWSService', NULL)
GO

-- Program defaults; cores is the 30-character string service 16 rewrites with the activation key.
CREATE TABLE [Default] (
    cores varchar(30) NOT NULL
)
GO
INSERT INTO [Default] (cores) VALUES ('000000000000000000000000000000')
GO
CREATE TABLE DefaultAV (
    id_terminais int NOT NULL PRIMARY KEY,
    cores varchar(30) NOT NULL
)
GO
INSERT INTO DefaultAV (id_terminais, cores) VALUES (0, '000000000000000000000000000000')
GO
-- Log of the cores values written by service 16.
CREATE TABLE CORES (
    corCAMPO varchar(30) NULL
)
GO
CREATE TABLE CORESAV (
    corCAMPO varchar(30) NULL
)
GO

-- Staff (operators, teachers, managers).
CREATE TABLE users (
    id_user int NOT NULL PRIMARY KEY,
    Nome nvarchar(100) NULL,
    Login nvarchar(50) NULL,
    codbar nvarchar(30) NULL,
    Interno bit NOT NULL DEFAULT 0,
    GestorCliente bit NOT NULL DEFAULT 0,
    ComercialUser bit NOT NULL DEFAULT 0,
    Professor bit NOT NULL DEFAULT 0,
    inactivo bit NOT NULL DEFAULT 0,
    eliminado bit NOT NULL DEFAULT 0
)
GO
CREATE TABLE users_permission (
    id_user int NOT NULL,
    funcao nvarchar(100) NOT NULL,
    valor bit NOT NULL DEFAULT 0,
    eliminado bit NOT NULL DEFAULT 0
)
GO

-- Client status (ContaComoAtivo: counts as an active member) and profile
-- (NaoEstatistica: left out of the statistics; Cliente: a member profile).
CREATE TABLE Status (
    ID_Status int NOT NULL PRIMARY KEY,
    Descricao nvarchar(100) NULL,
    Inactivo bit NOT NULL DEFAULT 0,
    ContaComoAtivo bit NOT NULL DEFAULT 0
)
GO
CREATE TABLE Perfil (
    Cod_Perfil int NOT NULL PRIMARY KEY,
    Nome nvarchar(100) NULL,
    NaoEstatistica bit NOT NULL DEFAULT 0,
    Cliente bit NOT NULL DEFAULT 1,
    Eliminado bit NOT NULL DEFAULT 0
)
GO

-- Clients (members, NumCliente > 0) and prospects (NumCliente <= 0, numbered by NumVisita);
-- NumSocio: member number printed on sales documents.
-- The id columns are NOT NULL: service 34 copies them unquoted into MySQL.
CREATE TABLE Atletas (
    Codigo int NOT NULL PRIMARY KEY,
    NumCliente int NOT NULL DEFAULT 0,
    NumVisita int NOT NULL DEFAULT 0,
    NumSocio int NOT NULL DEFAULT 0,
    Nome nvarchar(100) NULL,
    Sexo char(1) NULL,
    Nascimento datetime NULL,
    Naturalidade nvarchar(50) NULL,
    BI nvarchar(30) NULL,
    Contribuinte nvarchar(20) NULL,
    Telemovel nvarchar(30) NULL,
    Telefone nvarchar(30) NULL,
    contactoEmergencia nvarchar(100) NULL,
    Email nvarchar(100) NULL,
    Morada nvarchar(150) NULL,
    Lugar nvarchar(100) NULL,
    Codigo_Postal nvarchar(20) NULL,
    Localidade nvarchar(100) NULL,
    Nota nvarchar(max) NULL,
    ID_Status int NOT NULL DEFAULT 0,
    CodPerfil int NOT NULL DEFAULT 0,
    CodProfissao int NOT NULL DEFAULT 0,
    id_user int NOT NULL DEFAULT 0,
    id_userComercial int NOT NULL DEFAULT 0,
    id_userProf int NOT NULL DEFAULT 0,
    id_userTecnico int NOT NULL DEFAULT 0,
    id_atletas_nif int NOT NULL DEFAULT 0,
    id_pais int NOT NULL DEFAULT 0,
    id_empresa int NOT NULL DEFAULT 0,
    id_sepa_iban int NOT NULL DEFAULT 0,
    id_userBloqueio int NOT NULL DEFAULT 0,
    Data_Inscricao datetime NULL,
    Data_Visita datetime NULL,
    CodBar nvarchar(30) NULL,
    CodPin nvarchar(16) NULL,
    BloqueioTorn bit NOT NULL DEFAULT 0,
    BloqueioTornObs nvarchar(255) NULL,
    NaoEnviarSMS bit NOT NULL DEFAULT 0,
    NaoEnviarEmail bit NOT NULL DEFAULT 0,
    webUser bit NOT NULL DEFAULT 0,
    webcodigo varchar(20) NULL,
    emailapp int NOT NULL DEFAULT 0,
    emailErro nvarchar(max) NULL,
    StatusCovid int NOT NULL DEFAULT 0,
    ValidadeCertificadoVac datetime NOT NULL DEFAULT '20200801',
    Inactivo bit NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0,
    Centro int NOT NULL DEFAULT 1,
    CentroLocal int NOT NULL DEFAULT 1,
    Sinc bit NOT NULL DEFAULT 0,
    SincWeb bit NOT NULL DEFAULT 0,
    SincDB bit NOT NULL DEFAULT 0,
    HoraSinc datetime NULL DEFAULT GETDATE()
)
GO

-- Status history of each client: ContaAtivo/ContaInativo mark the rows that open or close the
-- membership (NULL when the row does neither).
CREATE TABLE HistoricoStatus (
    ID_HistoricoStatus int IDENTITY(1,1) PRIMARY KEY,
    CodCliente int NOT NULL,
    DataHora datetime NOT NULL,
    Status int NOT NULL DEFAULT 0,
    ContaAtivo bit NULL,
    ContaInativo bit NULL,
    Motivo nvarchar(100) NULL,
    Eliminado bit NOT NULL DEFAULT 0,
    Centro int NOT NULL DEFAULT 1,
    Sinc bit NOT NULL DEFAULT 0,
    HoraSinc datetime NULL
)
GO

-- Visits (turnstile entries). Hora_Entrada/Hora_Saida hold the time on 1900-01-01.
CREATE TABLE Entradas (
    id_entrada int IDENTITY(1,1) PRIMARY KEY,
    Atleta int NOT NULL,
    Data datetime NOT NULL,
    Hora_Entrada datetime NULL,
    Hora_Saida datetime NULL,
    Modalidade int NOT NULL DEFAULT 0,
    CentroLocal int NOT NULL DEFAULT 1,
    Centro int NOT NULL DEFAULT 1,
    Eliminado bit NOT NULL DEFAULT 0,
    Sinc bit NOT NULL DEFAULT 0,
    HoraSinc datetime NULL
)
GO
-- Clients inside the club right now.
CREATE TABLE Entradas_Temp (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Atleta int NOT NULL,
    Data datetime NULL,
    Hora_Entrada datetime NOT NULL,
    Modalidade int NOT NULL DEFAULT 0,
    CentroLocal int NOT NULL DEFAULT 1
)
GO

-- Plans (modalities) and the plans each client holds. Grupo: group of plans (blocking rules);
-- BebMaximoDia/BebIntervalo: drinks per day / interval (998 = unlimited); RegistoInOut: counts
-- visits; Estacionamento: the plan includes parking.
CREATE TABLE Modalidades (
    Codigo int NOT NULL PRIMARY KEY,
    Descricao nvarchar(100) NULL,
    Grupo int NOT NULL DEFAULT 0,
    BebMaximoDia int NOT NULL DEFAULT 0,
    BebIntervalo int NOT NULL DEFAULT 0,
    RegistoInOut bit NOT NULL DEFAULT 1,
    Estacionamento bit NOT NULL DEFAULT 0
)
GO
CREATE TABLE ModalidadesCliente (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Cliente int NOT NULL,
    Modalidade int NOT NULL,
    Validade datetime NULL,
    ValidadeTemp datetime NULL,
    Temp bit NOT NULL DEFAULT 0,
    Desactiva bit NOT NULL DEFAULT 0
)
GO
-- Services sold besides the plans (product group 'S').
CREATE TABLE servicos (
    Codigo int NOT NULL PRIMARY KEY,
    Servico nvarchar(100) NULL,
    Grupo int NOT NULL DEFAULT 0
)
GO
-- Justifications of free months (MesLivre) and whether they count as an active month.
CREATE TABLE T_Justificacoes (
    Id_Justificacao int NOT NULL PRIMARY KEY,
    Descricao nvarchar(100) NULL,
    MesLivre bit NOT NULL DEFAULT 0,
    MesLivreAtivo bit NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0
)
GO

-- Turnstile blocks.
CREATE TABLE TornBloqueios (
    ID_TornBloqueios int NOT NULL PRIMARY KEY,
    id_Cliente int NOT NULL,
    id_userBloqueio int NOT NULL DEFAULT 0,
    NomeOperador nvarchar(50) NULL,
    BloqueioTornObs nvarchar(255) NULL,
    TipoBloqueioTorn int NOT NULL DEFAULT 1,
    DataRegisto datetime NULL,
    DataOrdem datetime NULL,
    id_PagTotais int NOT NULL DEFAULT 0,
    Centro int NOT NULL DEFAULT 1,
    Sinc bit NOT NULL DEFAULT 0,
    HoraSinc datetime NULL
)
GO

-- Client log (CRM). ID_CRM is max+1 with the centre suffix (GetNewRegisto).
CREATE TABLE CRM (
    ID_CRM int NOT NULL PRIMARY KEY,
    Entidade char(1) NOT NULL DEFAULT 'C',
    id_Cliente int NOT NULL,
    id_Justificacao int NOT NULL DEFAULT 0,
    id_userResp int NOT NULL DEFAULT 0,
    id_User int NOT NULL DEFAULT 0,
    DataHora datetime NULL,
    DataOcorrencia datetime NULL,
    Observacao nvarchar(max) NULL,
    Imprimir bit NOT NULL DEFAULT 0,
    Origem int NOT NULL DEFAULT 0,
    Auto bit NOT NULL DEFAULT 0,
    Centro int NOT NULL DEFAULT 1,
    Sinc bit NOT NULL DEFAULT 0,
    HoraSinc datetime NULL
)
GO

-- App notifications; headernotif_ID groups the rows of one batch (0 for the automatic ones).
CREATE TABLE NotificacoesWeb (
    notif_ID int NOT NULL PRIMARY KEY,
    msgType int NOT NULL DEFAULT 0,
    headernotif_ID int NOT NULL DEFAULT 0,
    cliente_id int NOT NULL,
    message nvarchar(max) NULL,
    msgSendDate datetime NULL,
    msgEndDate datetime NULL,
    Imagem varchar(20) NULL,
    CentroLocal int NOT NULL DEFAULT 1,
    Centro int NOT NULL DEFAULT 1,
    Sinc bit NOT NULL DEFAULT 0,
    SincWeb bit NOT NULL DEFAULT 0,
    HoraSinc datetime NULL
)
GO

-- Personal-training bookings (Marc) and service alerts (Alertas).
CREATE TABLE Marc (
    ID_Marc int IDENTITY(1,1) PRIMARY KEY,
    Cliente int NOT NULL,
    Hora1 datetime NOT NULL,
    Servico int NOT NULL DEFAULT 0,
    CentroLocal int NOT NULL DEFAULT 1,
    DesmarcouUser bit NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0
)
GO
CREATE TABLE Alertas (
    ID_Alerta int IDENTITY(1,1) PRIMARY KEY,
    Descricao nvarchar(100) NULL,
    Cliente int NOT NULL DEFAULT 0,
    Data datetime NULL,
    Hora datetime NULL,
    Servico int NOT NULL DEFAULT 0,
    CentroLocal int NOT NULL DEFAULT 1,
    Eliminado bit NOT NULL DEFAULT 0
)
GO

-- Training plans: templates (FichaTreinoTemplateCab/Exercicios) and the client plans with their
-- cardio (LPEC), weights (LPEM) and flexibility (LPEF) exercises. The template values v1..v74 are
-- copied unquoted into the exercise rows: v1x, v2x, v4x, v5x are whole numbers, v3x, v6x, v7x
-- decimals. Tipo: 0 cardio, 1 weights, 2 flexibility; CicloDia 1 (Monday) .. 7 (Sunday).
CREATE TABLE FichaTreinoTemplateCab (
    ID_FTTCab int NOT NULL PRIMARY KEY,
    Nome nvarchar(100) NULL,
    NumDiasValidade int NOT NULL DEFAULT 30,
    id_ProgramaTreino int NOT NULL DEFAULT 0,
    CargaDefault decimal(10,2) NOT NULL DEFAULT 0,
    NumSessoes int NOT NULL DEFAULT 0,
    UsaCiclos bit NOT NULL DEFAULT 0,
    NumCiclos int NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0
)
GO
CREATE TABLE FichaTreinoTemplateExercicios (
    ID int IDENTITY(1,1) PRIMARY KEY,
    id_FTTCab int NOT NULL,
    CicloDia int NOT NULL DEFAULT 1,
    Ordenacao int NOT NULL DEFAULT 0,
    Tipo int NOT NULL DEFAULT 0,
    id_Exercicio int NOT NULL,
    v1 int NOT NULL DEFAULT 0, v11 int NOT NULL DEFAULT 0, v12 int NOT NULL DEFAULT 0, v13 int NOT NULL DEFAULT 0, v14 int NOT NULL DEFAULT 0,
    v2 int NOT NULL DEFAULT 0, v21 int NOT NULL DEFAULT 0, v22 int NOT NULL DEFAULT 0, v23 int NOT NULL DEFAULT 0, v24 int NOT NULL DEFAULT 0,
    v3 decimal(10,2) NOT NULL DEFAULT 0, v31 decimal(10,2) NOT NULL DEFAULT 0, v32 decimal(10,2) NOT NULL DEFAULT 0, v33 decimal(10,2) NOT NULL DEFAULT 0, v34 decimal(10,2) NOT NULL DEFAULT 0,
    v4 int NOT NULL DEFAULT 0, v41 int NOT NULL DEFAULT 0, v42 int NOT NULL DEFAULT 0, v43 int NOT NULL DEFAULT 0, v44 int NOT NULL DEFAULT 0,
    v5 int NOT NULL DEFAULT 0, v51 int NOT NULL DEFAULT 0, v52 int NOT NULL DEFAULT 0, v53 int NOT NULL DEFAULT 0, v54 int NOT NULL DEFAULT 0,
    v6 decimal(10,2) NOT NULL DEFAULT 0, v61 decimal(10,2) NOT NULL DEFAULT 0, v62 decimal(10,2) NOT NULL DEFAULT 0, v63 decimal(10,2) NOT NULL DEFAULT 0, v64 decimal(10,2) NOT NULL DEFAULT 0,
    v7 decimal(10,2) NOT NULL DEFAULT 0, v71 decimal(10,2) NOT NULL DEFAULT 0, v72 decimal(10,2) NOT NULL DEFAULT 0, v73 decimal(10,2) NOT NULL DEFAULT 0, v74 decimal(10,2) NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0
)
GO
CREATE TABLE FichaTreino (
    ID_FichaTreino int NOT NULL PRIMARY KEY,
    id_Cliente int NOT NULL,
    NumFicha int NOT NULL DEFAULT 1,
    PermiteEditarPT bit NOT NULL DEFAULT 0,
    DataFicha datetime NULL,
    DataFim datetime NULL,
    id_User int NOT NULL DEFAULT 0,
    id_userProf int NOT NULL DEFAULT 0,
    NumSessoes int NOT NULL DEFAULT 0,
    CargaDefault decimal(10,2) NOT NULL DEFAULT 0,
    ID_ProgramaTreino int NOT NULL DEFAULT 0,
    UsaCiclos bit NOT NULL DEFAULT 0,
    NumCiclos int NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0,
    Centro int NOT NULL DEFAULT 1,
    Sinc bit NOT NULL DEFAULT 0,
    SincWeb bit NOT NULL DEFAULT 0,
    HoraSinc datetime NULL
)
GO
CREATE TABLE LPEC (
    ID_LPEC int NOT NULL PRIMARY KEY,
    id_FichaTreino int NOT NULL,
    id_Exercicio int NOT NULL,
    id_User int NOT NULL DEFAULT 0,
    Ordenacao int NOT NULL DEFAULT 0,
    Segunda bit NOT NULL DEFAULT 0, Terca bit NOT NULL DEFAULT 0, Quarta bit NOT NULL DEFAULT 0, Quinta bit NOT NULL DEFAULT 0,
    Sexta bit NOT NULL DEFAULT 0, Sabado bit NOT NULL DEFAULT 0, Domingo bit NOT NULL DEFAULT 0,
    Programa int NULL, Programa1 int NULL, Programa2 int NULL, Programa3 int NULL, Programa4 int NULL,
    Tempo int NULL, Tempo1 int NULL, Tempo2 int NULL, Tempo3 int NULL, Tempo4 int NULL,
    Velocidade decimal(10,2) NULL, Velocidade1 decimal(10,2) NULL, Velocidade2 decimal(10,2) NULL, Velocidade3 decimal(10,2) NULL, Velocidade4 decimal(10,2) NULL,
    InclinacaoNivel decimal(10,2) NULL, InclinacaoNivel1 decimal(10,2) NULL, InclinacaoNivel2 decimal(10,2) NULL, InclinacaoNivel3 decimal(10,2) NULL, InclinacaoNivel4 decimal(10,2) NULL,
    FCT int NULL, FCT1 int NULL, FCT2 int NULL, FCT3 int NULL, FCT4 int NULL,
    Distancia decimal(10,2) NULL, Distancia1 decimal(10,2) NULL, Distancia2 decimal(10,2) NULL, Distancia3 decimal(10,2) NULL, Distancia4 decimal(10,2) NULL,
    Potencia decimal(10,2) NULL, Potencia1 decimal(10,2) NULL, Potencia2 decimal(10,2) NULL, Potencia3 decimal(10,2) NULL, Potencia4 decimal(10,2) NULL,
    Eliminado bit NOT NULL DEFAULT 0,
    Centro int NOT NULL DEFAULT 1,
    HoraSinc datetime NULL
)
GO
CREATE TABLE LPEM (
    ID_LPEM int NOT NULL PRIMARY KEY,
    id_FichaTreino int NOT NULL,
    id_Exercicio int NOT NULL,
    id_User int NOT NULL DEFAULT 0,
    Ordenacao int NOT NULL DEFAULT 0,
    Segunda bit NOT NULL DEFAULT 0, Terca bit NOT NULL DEFAULT 0, Quarta bit NOT NULL DEFAULT 0, Quinta bit NOT NULL DEFAULT 0,
    Sexta bit NOT NULL DEFAULT 0, Sabado bit NOT NULL DEFAULT 0, Domingo bit NOT NULL DEFAULT 0,
    Series int NULL, Series1 int NULL, Series2 int NULL, Series3 int NULL, Series4 int NULL,
    Repeticoes int NULL, Repeticoes1 int NULL, Repeticoes2 int NULL, Repeticoes3 int NULL, Repeticoes4 int NULL,
    Carga decimal(10,2) NULL, Carga1 decimal(10,2) NULL, Carga2 decimal(10,2) NULL, Carga3 decimal(10,2) NULL, Carga4 decimal(10,2) NULL,
    Descanso int NULL, Descanso1 int NULL, Descanso2 int NULL, Descanso3 int NULL, Descanso4 int NULL,
    Eliminado bit NOT NULL DEFAULT 0,
    Centro int NOT NULL DEFAULT 1,
    HoraSinc datetime NULL
)
GO
CREATE TABLE LPEF (
    ID_LPEF int NOT NULL PRIMARY KEY,
    id_FichaTreino int NOT NULL,
    id_Exercicio int NOT NULL,
    id_User int NOT NULL DEFAULT 0,
    Ordenacao int NOT NULL DEFAULT 0,
    Segunda bit NOT NULL DEFAULT 0, Terca bit NOT NULL DEFAULT 0, Quarta bit NOT NULL DEFAULT 0, Quinta bit NOT NULL DEFAULT 0,
    Sexta bit NOT NULL DEFAULT 0, Sabado bit NOT NULL DEFAULT 0, Domingo bit NOT NULL DEFAULT 0,
    Series int NULL, Series1 int NULL, Series2 int NULL, Series3 int NULL, Series4 int NULL,
    Tempo int NULL, Tempo1 int NULL, Tempo2 int NULL, Tempo3 int NULL, Tempo4 int NULL,
    Eliminado bit NOT NULL DEFAULT 0,
    Centro int NOT NULL DEFAULT 1,
    HoraSinc datetime NULL
)
GO

-- E-mail accounts and the account used by each function (ZALRILIX Email.GetEmailDocs).
-- TipoConexao: 1 no SSL, 2 SSL, 3 TLS 1.1, 4 TLS 1.2, 5 SSL3; EmailPassword is XOR-hex encoded.
CREATE TABLE EmailContas (
    ID int IDENTITY(1,1) PRIMARY KEY,
    NomeConta nvarchar(100) NULL,
    Email nvarchar(100) NULL,
    Porta varchar(10) NULL,
    TipoConexao int NOT NULL DEFAULT 1,
    Host nvarchar(100) NULL,
    EmailUser nvarchar(100) NULL,
    EmailPassword nvarchar(255) NULL
)
GO
CREATE TABLE EmailLigaContas (
    ID int IDENTITY(1,1) PRIMARY KEY,
    IDEmailConta int NOT NULL,
    Funcao nvarchar(100) NOT NULL,
    Display nvarchar(100) NULL,
    PermitePersonalizar int NOT NULL DEFAULT 0,
    Assunto nvarchar(255) NULL,
    Texto nvarchar(max) NULL
)
GO
