-- Group classes: classes, rooms, timetable models and slots, enrolments, bookings and the
-- waiting list.

CREATE TABLE CCAulas (
    IDA int NOT NULL PRIMARY KEY,
    Nome nvarchar(100) NULL
)
GO
CREATE TABLE Salas (
    NumSala int NOT NULL PRIMARY KEY,
    Nome nvarchar(100) NULL
)
GO
-- Timetable models; Predefinida marks the model in use.
CREATE TABLE CCModelos (
    IDM int NOT NULL PRIMARY KEY,
    Nome nvarchar(100) NULL,
    Predefinida bit NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0
)
GO
-- Class slots of a model. Hora holds the start time on 1900-01-01; DiaSemana 1 = Sunday .. 7 =
-- Saturday; Lotacao: places; LotacaoReservaWeb/TempoReserva*Web: places and booking window for the
-- app; LimitarInscricoes: enrolment-limited class (shown in the class map); Oculto: not published.
CREATE TABLE CCGrelha (
    IDG int NOT NULL PRIMARY KEY,
    Modelo int NOT NULL,
    Hora datetime NOT NULL,
    DiaSemana smallint NOT NULL,
    Aula int NOT NULL DEFAULT 0,
    Professor int NOT NULL DEFAULT 0,
    Numsala int NOT NULL DEFAULT 0,
    Lotacao int NOT NULL DEFAULT 0,
    LotacaoReservaWeb int NOT NULL DEFAULT 0,
    TempoReservaInicioWeb int NOT NULL DEFAULT 0,
    TempoReservaFimWeb int NOT NULL DEFAULT 0,
    LimitarInscricoes bit NOT NULL DEFAULT 0,
    Oculto bit NOT NULL DEFAULT 0,
    CentroLocal int NOT NULL DEFAULT 1,
    Eliminado bit NOT NULL DEFAULT 0
)
GO
-- Clients enrolled in a class slot (Modalidade 0 = enrolment in the class itself).
CREATE TABLE ModalidadesCliente_GrelhaHoraria (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Cliente int NOT NULL,
    IDG int NOT NULL,
    Modalidade int NOT NULL DEFAULT 0,
    Desactivo bit NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0
)
GO
-- Waiting list of a class slot (people who may not be clients). ID_ListaEspera is max+1 with the
-- centre suffix.
CREATE TABLE ListaEsperaActividades (
    ID_ListaEspera int NOT NULL PRIMARY KEY,
    IDG int NOT NULL,
    Data datetime NULL,
    Nome nvarchar(100) NULL,
    Idade int NULL,
    Contacto nvarchar(100) NULL,
    Obs nvarchar(255) NULL,
    Confirmado bit NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0,
    Centro int NOT NULL DEFAULT 1,
    Sinc bit NOT NULL DEFAULT 0,
    SincWeb bit NOT NULL DEFAULT 0,
    HoraSinc datetime NULL
)
GO
-- Fixed reservations of a client in a slot.
CREATE TABLE CCReservas (
    ID int IDENTITY(1,1) PRIMARY KEY,
    CodigoCliente int NOT NULL,
    CodigoGrelha int NOT NULL,
    Desactivo bit NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0
)
GO
-- Bookings made at reception: today's (CCMarcacoes_Temp) and the history (CCMarcacoes).
-- Hora/HoraAct/HoraSaiu are times of day (written as 'HH:mm:ss' in the _Temp table; the history
-- keeps them as datetime on 1900-01-01).
CREATE TABLE CCMarcacoes_Temp (
    ID int IDENTITY(1,1) PRIMARY KEY,
    CodigoCliente int NOT NULL,
    CodigoGrelha int NOT NULL,
    Data datetime NOT NULL,
    HoraMarc datetime NULL,
    HoraAct time NULL,
    HoraSaiu time NULL,
    Entrou bit NOT NULL DEFAULT 0,
    Saiu bit NOT NULL DEFAULT 0,
    Terminado bit NOT NULL DEFAULT 0,
    NumSala int NOT NULL DEFAULT 0,
    CodigoAula int NOT NULL DEFAULT 0,
    Professor int NOT NULL DEFAULT 0,
    DiaSemana smallint NOT NULL DEFAULT 0,
    Hora time NULL,
    SenhaManual bit NOT NULL DEFAULT 0,
    Reserva bit NOT NULL DEFAULT 0,
    ReservaConfirmada bit NOT NULL DEFAULT 0,
    Desmarcado bit NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0,
    CentroLocal int NOT NULL DEFAULT 1,
    Centro int NOT NULL DEFAULT 1,
    HoraSinc datetime NULL
)
GO
CREATE TABLE CCMarcacoes (
    ID int IDENTITY(1,1) PRIMARY KEY,
    CodigoCliente int NOT NULL,
    CodigoGrelha int NOT NULL DEFAULT 0,
    Data datetime NOT NULL,
    HoraMarc datetime NULL,
    HoraAct datetime NULL,
    HoraSaiu datetime NULL,
    Entrou bit NOT NULL DEFAULT 0,
    Saiu bit NOT NULL DEFAULT 0,
    Terminado bit NOT NULL DEFAULT 0,
    NumSala int NOT NULL DEFAULT 0,
    CodigoAula int NOT NULL DEFAULT 0,
    Professor int NOT NULL DEFAULT 0,
    DiaSemana smallint NOT NULL DEFAULT 0,
    Hora datetime NULL,
    SenhaManual bit NOT NULL DEFAULT 0,
    Reserva bit NOT NULL DEFAULT 0,
    ReservaConfirmada bit NOT NULL DEFAULT 0,
    Desmarcado bit NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0,
    CentroLocal int NOT NULL DEFAULT 1,
    Centro int NOT NULL DEFAULT 1,
    HoraSinc datetime NULL
)
GO
-- Bookings made in the app (or for the app at reception): today's and the history. ID is max+1
-- (GetNewRegisto). Estado: 110, 140, 309, 310 (awaiting confirmation), 510 (confirmed), 511, 540,
-- 720 (cancelled automatically), 750; Origem 1 = reception.
CREATE TABLE CCMarcacoesWeb_Temp (
    ID int NOT NULL PRIMARY KEY,
    CodigoCliente int NOT NULL,
    CodigoGrelha int NOT NULL,
    Data datetime NOT NULL,
    HoraMarc datetime NULL,
    HoraAct time NULL,
    HoraSaiu time NULL,
    Entrou bit NOT NULL DEFAULT 0,
    Saiu bit NOT NULL DEFAULT 0,
    Terminado bit NOT NULL DEFAULT 0,
    NumSala int NOT NULL DEFAULT 0,
    CodigoAula int NOT NULL DEFAULT 0,
    Professor int NOT NULL DEFAULT 0,
    DiaSemana smallint NOT NULL DEFAULT 0,
    Hora time NULL,
    SenhaManual bit NOT NULL DEFAULT 0,
    Reserva bit NOT NULL DEFAULT 0,
    ReservaConfirmada bit NOT NULL DEFAULT 0,
    Origem int NOT NULL DEFAULT 0,
    Estado int NOT NULL DEFAULT 0,
    DataHoraEstado datetime NULL,
    Motivo nvarchar(255) NULL,
    MotivoWeb nvarchar(255) NULL,
    Desmarcado bit NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0,
    CentroLocal int NOT NULL DEFAULT 1,
    Centro int NOT NULL DEFAULT 1,
    Sinc bit NOT NULL DEFAULT 0,
    SincWeb bit NOT NULL DEFAULT 0,
    HoraSinc datetime NULL
)
GO
CREATE TABLE CCMarcacoesWeb (
    ID int NOT NULL PRIMARY KEY,
    CodigoCliente int NOT NULL,
    CodigoGrelha int NOT NULL DEFAULT 0,
    Data datetime NOT NULL,
    HoraMarc datetime NULL,
    HoraAct datetime NULL,
    HoraSaiu datetime NULL,
    Entrou bit NOT NULL DEFAULT 0,
    Saiu bit NOT NULL DEFAULT 0,
    Terminado bit NOT NULL DEFAULT 0,
    NumSala int NOT NULL DEFAULT 0,
    CodigoAula int NOT NULL DEFAULT 0,
    Professor int NOT NULL DEFAULT 0,
    DiaSemana smallint NOT NULL DEFAULT 0,
    Hora datetime NULL,
    SenhaManual bit NOT NULL DEFAULT 0,
    Reserva bit NOT NULL DEFAULT 0,
    ReservaConfirmada bit NOT NULL DEFAULT 0,
    Origem int NOT NULL DEFAULT 0,
    Estado int NOT NULL DEFAULT 0,
    DataHoraEstado datetime NULL,
    Motivo nvarchar(255) NULL,
    MotivoWeb nvarchar(255) NULL,
    Desmarcado bit NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0,
    CentroLocal int NOT NULL DEFAULT 1,
    Centro int NOT NULL DEFAULT 1,
    Sinc bit NOT NULL DEFAULT 0,
    SincWeb bit NOT NULL DEFAULT 0,
    HoraSinc datetime NULL
)
GO
