-- Business schema used by ServicosMG: clients and contacts, articles, document types and series,
-- sales/purchase documents (CabDoc/LinhasDoc), instalment processes (Parcelares), document
-- dispatches (Expedicao), debt-collection processes and bank/cash movements.

CREATE TABLE Paises (
    ID_Pais int NOT NULL PRIMARY KEY,
    PaisAlf varchar(3) NULL,
    Descricao nvarchar(100) NULL
)
GO
-- TipoMercado: 0 national, 1 intra-community, 2 extra-community; NivelFinanceiro 0 = normal
-- (receives overdue notices); NaoEnvioAvisoVenc: never send overdue notices.
CREATE TABLE Clientes (
    ID_Cliente int NOT NULL PRIMARY KEY,
    CodCliente int NOT NULL DEFAULT 0,
    Nome nvarchar(150) NULL,
    Contribuinte nvarchar(20) NULL,
    Morada1 nvarchar(150) NULL,
    Morada2 nvarchar(150) NULL,
    CodigoPostal nvarchar(20) NULL,
    Localidade nvarchar(100) NULL,
    id_Pais int NOT NULL DEFAULT 0,
    TipoMercado int NOT NULL DEFAULT 0,
    NaoEnvioAvisoVenc bit NOT NULL DEFAULT 0,
    NivelFinanceiro int NOT NULL DEFAULT 0
)
GO
-- Contacts of a client: EnvioDocs marks the addresses documents go to; NaoEnvioEmail opts out.
CREATE TABLE LCT (
    ID_LCT int IDENTITY(1,1) PRIMARY KEY,
    id_Cliente int NOT NULL,
    Nome nvarchar(100) NULL,
    Email nvarchar(100) NULL,
    EnvioDocs bit NOT NULL DEFAULT 0,
    NaoEnvioEmail bit NOT NULL DEFAULT 0
)
GO
CREATE TABLE Fornecedores (
    ID_Fornecedor int NOT NULL PRIMARY KEY,
    CodForn int NOT NULL DEFAULT 0,
    Nome nvarchar(150) NULL,
    Contribuinte nvarchar(20) NULL,
    TipoMercado int NOT NULL DEFAULT 0
)
GO
-- Expense/revenue headings.
CREATE TABLE Rubricas (
    ID_Rubrica int NOT NULL PRIMARY KEY,
    CodigoRubrica varchar(20) NULL,
    NomeRubrica nvarchar(100) NULL
)
GO
-- Articles. id_TipoArtigo 10 = overheads (OBS), others goods; DeducaoIVA: % of the VAT that is
-- deductible on purchases; id_NotificacoesTipos: collection workflow opened when a document with
-- this article is overdue (0 = none).
CREATE TABLE Artigos (
    ID_Artigo int NOT NULL PRIMARY KEY,
    CodArtigo varchar(30) NULL,
    Descricao nvarchar(150) NULL,
    id_IVAMI int NOT NULL DEFAULT 0,
    id_TipoArtigo int NOT NULL DEFAULT 0,
    id_Rubrica int NOT NULL DEFAULT 0,
    DeducaoIVA decimal(5,2) NOT NULL DEFAULT 100,
    id_NotificacoesTipos int NOT NULL DEFAULT 0
)
GO
-- Document types: DescricaoSaft is the SAF-T code (FT, NC, ...); Debito = 1 for the types whose
-- amounts count positive (invoices); DocVenda/DocCompra: sales/purchase document; GereCC: goes to
-- the current account.
CREATE TABLE TipoDoc (
    ID_TipoDoc int NOT NULL PRIMARY KEY,
    Descricao nvarchar(100) NULL,
    DescricaoSaft varchar(5) NULL,
    Debito bit NOT NULL DEFAULT 1,
    DocVenda bit NOT NULL DEFAULT 0,
    DocCompra bit NOT NULL DEFAULT 0,
    GereCC bit NOT NULL DEFAULT 0
)
GO
-- Document series per type (the instalment invoices use type 1, series yyyy01).
CREATE TABLE series (
    ID_Series int IDENTITY(1,1) PRIMARY KEY,
    id_TipoDoc int NOT NULL,
    Serie int NOT NULL,
    Descricao nvarchar(100) NULL
)
GO
-- Document header (sales and purchases). ID_Entidade: Clientes.ID_Cliente for sales,
-- Fornecedores.ID_Fornecedor for purchases; id_Parcelares: instalment process it bills (0 = none);
-- Hash/HashControl: certified-software signature chain of the series.
CREATE TABLE CabDoc (
    ID_CabDoc int NOT NULL PRIMARY KEY,
    ID_Entidade int NOT NULL DEFAULT 0,
    id_TipoDoc int NOT NULL,
    TipoDocumento varchar(5) NULL,
    Serie int NOT NULL,
    NumDoc int NOT NULL,
    IDtipodocserienumero bigint NULL,
    id_Parcelares int NOT NULL DEFAULT 0,
    EstadoDoc int NOT NULL DEFAULT 0,
    Reference nvarchar(60) NULL,
    Data datetime NOT NULL,
    DataVencimento datetime NULL,
    Hora varchar(8) NULL,
    id_Vendedor int NOT NULL DEFAULT 0,
    id_User int NOT NULL DEFAULT 0,
    id_CondicoesPagam int NOT NULL DEFAULT 0,
    ValorTotcomIVA decimal(14,2) NOT NULL DEFAULT 0,
    ValorTotsemIVA decimal(14,2) NOT NULL DEFAULT 0,
    ValorTotIVA decimal(14,2) NOT NULL DEFAULT 0,
    ValorPendente decimal(14,2) NOT NULL DEFAULT 0,
    Observacao nvarchar(max) NULL,
    Terminal int NOT NULL DEFAULT 0,
    Nome nvarchar(150) NULL,
    Morada1 nvarchar(150) NULL,
    Morada2 nvarchar(150) NULL,
    CodigoPostal nvarchar(20) NULL,
    Localidade nvarchar(100) NULL,
    Contribuinte nvarchar(20) NULL,
    Pais nvarchar(100) NULL,
    PaisAlf varchar(3) NULL,
    DataHoraRegisto datetime NULL,
    DataHoraRegistoAltEst datetime NULL,
    [Hash] varchar(255) NULL,
    HashControl varchar(4) NULL,
    Anulado bit NOT NULL DEFAULT 0,
    Liquidado bit NOT NULL DEFAULT 0
)
GO
-- Document lines; LinhaDoc 0 = text line.
CREATE TABLE LinhasDoc (
    ID_LinhasDoc int NOT NULL PRIMARY KEY,
    id_CabDoc int NOT NULL,
    LinhaGrid int NOT NULL DEFAULT 0,
    LinhaDoc int NOT NULL DEFAULT 0,
    id_Artigo int NOT NULL DEFAULT 0,
    Descricao nvarchar(255) NULL,
    CodBarArt varchar(30) NULL,
    Quantidade decimal(12,3) NOT NULL DEFAULT 0,
    Valor decimal(14,4) NOT NULL DEFAULT 0,
    Desconto decimal(5,2) NOT NULL DEFAULT 0,
    TaxaIva decimal(5,2) NOT NULL DEFAULT 0,
    TipoCatIVA varchar(3) NULL,
    id_IVAMI int NOT NULL DEFAULT 0,
    TotcomIVA decimal(14,2) NOT NULL DEFAULT 0,
    TotsemIVA decimal(14,2) NOT NULL DEFAULT 0,
    TotIVA decimal(14,2) NOT NULL DEFAULT 0,
    DataHoraRegisto datetime NULL
)
GO

-- Instalment processes. Tipo: kind of process (e.g. 'Pagamento sem termo'); ID_NotificacoesTipos:
-- collection workflow of its overdue instalments; Amortiza: amortising process (one invoice per
-- instalment line); UltimaPrestacaoLancada/UltimaDataLancada: last instalment generated.
CREATE TABLE Parcelares (
    ID_Parcelares int IDENTITY(1,1) PRIMARY KEY,
    id_Cliente int NOT NULL,
    Tipo nvarchar(50) NULL,
    ID_NotificacoesTipos int NOT NULL DEFAULT 0,
    NumPrestacoes int NOT NULL DEFAULT 0,
    UltimaPrestacaoLancada int NOT NULL DEFAULT 0,
    UltimaDataLancada datetime NULL,
    Amortiza bit NOT NULL DEFAULT 0,
    ProcessoEncerrado bit NOT NULL DEFAULT 0
)
GO
-- Instalment lines. LinhasModelo = 1: template line copied into each new instalment;
-- ValorFaturado = 1 once invoiced, in the document ValorFaturado_id_CabDoc; dd: direct debit.
CREATE TABLE ParcelaresLinhas (
    ID_ParcelaresLinhas int IDENTITY(1,1) PRIMARY KEY,
    id_Parcelares int NOT NULL,
    NumPrestacao int NOT NULL DEFAULT 0,
    Agrupamento int NOT NULL DEFAULT 0,
    Data datetime NOT NULL,
    DataPeriodo datetime NOT NULL,
    LinhasModelo bit NOT NULL DEFAULT 0,
    id_Artigo int NOT NULL,
    Quantidade decimal(12,3) NOT NULL DEFAULT 1,
    Valor decimal(14,2) NOT NULL DEFAULT 0,
    TaxaIva decimal(5,2) NOT NULL DEFAULT 0,
    ValorIVA decimal(14,2) NOT NULL DEFAULT 0,
    Total decimal(14,2) NOT NULL DEFAULT 0,
    ValorFaturado bit NOT NULL DEFAULT 0,
    ValorFaturado_id_CabDoc int NOT NULL DEFAULT 0,
    id_userInsereLinha int NOT NULL DEFAULT 0,
    dd bit NOT NULL DEFAULT 0,
    DataHoraRegisto datetime NULL
)
GO
-- Text lines added to each instalment invoice ({Data1} {Data2} {Mes1} {Ano1} {NumPrestacao}
-- {TotalPrestacoes} {NumProcesso} are filled in).
CREATE TABLE ParcelaresLinhasTxt (
    ID_ParcelaresLinhasTxt int IDENTITY(1,1) PRIMARY KEY,
    id_Parcelares int NOT NULL,
    Ordem int NOT NULL DEFAULT 0,
    Descricao nvarchar(255) NULL
)
GO

-- Document dispatches by e-mail: the files are in <TipoExpedicao.Local>\<ID_Expedicao>\.
CREATE TABLE TipoExpedicao (
    ID_TipoExpedicao int NOT NULL PRIMARY KEY,
    Descricao nvarchar(100) NULL,
    Mensagem nvarchar(max) NULL,
    Local nvarchar(255) NULL,
    AssuntoEmail nvarchar(255) NULL,
    DisplayNome nvarchar(100) NULL,
    FormatoHTML bit NOT NULL DEFAULT 0
)
GO
CREATE TABLE Expedicao (
    ID_Expedicao int IDENTITY(1,1) PRIMARY KEY,
    Id_TipoExpedicao int NOT NULL,
    Data datetime NOT NULL,
    Id_Cliente int NOT NULL,
    Observacao nvarchar(max) NULL,
    Enviado bit NULL,
    DataEnvio datetime NULL,
    MensagemEnviada nvarchar(max) NULL,
    Destinatarios nvarchar(max) NULL,
    LogErro nvarchar(max) NULL
)
GO
CREATE TABLE ExpedicaoFicheiros (
    ID_ExpedicaoFich int IDENTITY(1,1) PRIMARY KEY,
    Id_Expedicao int NOT NULL,
    NomeFicheiro nvarchar(255) NOT NULL
)
GO

-- Debt-collection workflows: DiasAbertura days after the due date a process opens; each phase
-- has its e-mail and the days to the next phase.
CREATE TABLE NotificacoesTipos (
    ID_NotificacoesTipos int NOT NULL PRIMARY KEY,
    Descricao nvarchar(100) NULL,
    DiasAbertura int NOT NULL DEFAULT 0
)
GO
CREATE TABLE NotificacoesTiposFase (
    ID_NotificacoesTiposFase int IDENTITY(1,1) PRIMARY KEY,
    id_NotificacoesTipos int NOT NULL,
    Fase int NOT NULL,
    DiasProximoAviso int NOT NULL DEFAULT 0,
    Assunto nvarchar(255) NULL,
    DisplayNome nvarchar(100) NULL,
    Mensagem nvarchar(max) NULL,
    FormatoHTML bit NOT NULL DEFAULT 0
)
GO
-- Collection processes. Opened for an overdue document (service 9: Id_NotificacoesTipo,
-- id_Artigo, FaseAtual) or for an overdue instalment process (service 23: Id_NotificacoesTipos,
-- id_Parcelares, ProximaFase, ProximaData).
CREATE TABLE ProcessosDivida (
    ID_ProcessosDivida int IDENTITY(1,1) PRIMARY KEY,
    id_Cliente int NOT NULL,
    Id_NotificacoesTipo int NULL,
    Id_NotificacoesTipos int NULL,
    id_Artigo int NULL,
    Id_CabDoc int NULL,
    id_Parcelares int NULL,
    DataAbertura datetime NULL,
    FaseAtual int NULL,
    ProximaFase int NULL,
    ProximaData datetime NULL,
    Encerrado bit NOT NULL DEFAULT 0,
    DataFecho datetime NULL
)
GO
-- Notices of a process: one row per phase, due at ProximoAviso, sent at DataNotifica.
CREATE TABLE ProcessosDividaNotifica (
    ID_ProcessosDividaNotifica int IDENTITY(1,1) PRIMARY KEY,
    Id_ProcessosDivida int NOT NULL,
    Fase int NOT NULL,
    ProximoAviso datetime NULL,
    Notificado bit NOT NULL DEFAULT 0,
    DataNotifica datetime NULL
)
GO

-- Bank and cash accounts and their movements.
CREATE TABLE CONTAS (
    ID_conta int NOT NULL PRIMARY KEY,
    CodigoConta varchar(20) NULL,
    NomeConta nvarchar(100) NOT NULL,
    id_TipoConta int NOT NULL DEFAULT 0,
    ContaEncerrada bit NOT NULL DEFAULT 0
)
GO
CREATE TABLE FormasPagam (
    ID_FormaPagam int NOT NULL PRIMARY KEY,
    CodigoFP varchar(10) NULL,
    Descricao nvarchar(100) NULL
)
GO
CREATE TABLE Projectos (
    ID_Projecto int NOT NULL PRIMARY KEY,
    Designacao nvarchar(100) NULL
)
GO
-- Movements of an account. Debito = 1: money out; Entidade 'C' client / 'F' supplier of
-- id_Entidade; Doc/TipoDoc/id_Doc: originating document; Ordem: order within the account.
CREATE TABLE Movimentos (
    ID_Mov int IDENTITY(1,1) PRIMARY KEY,
    id_Conta int NOT NULL,
    Data_Mov datetime NOT NULL,
    Data_Doc datetime NULL,
    Data_Val datetime NULL,
    Doc nvarchar(30) NULL,
    TipoDoc nvarchar(10) NULL,
    id_Doc int NOT NULL DEFAULT 0,
    DescricaoDoc nvarchar(100) NULL,
    id_FormaPagam int NOT NULL DEFAULT 0,
    Debito bit NOT NULL DEFAULT 0,
    TRF bit NOT NULL DEFAULT 0,
    IvaDeduzir decimal(14,2) NOT NULL DEFAULT 0,
    Retencao decimal(14,2) NOT NULL DEFAULT 0,
    EstornoCC bit NOT NULL DEFAULT 0,
    id_MovOrigem int NOT NULL DEFAULT 0,
    id_Rubrica int NOT NULL DEFAULT 0,
    Entidade char(1) NULL,
    id_Entidade int NOT NULL DEFAULT 0,
    id_Projecto int NOT NULL DEFAULT 0,
    Valor decimal(14,2) NOT NULL DEFAULT 0,
    Ordem int NOT NULL DEFAULT 0,
    Observacao nvarchar(max) NULL,
    id_User int NOT NULL DEFAULT 0,
    Terminal int NOT NULL DEFAULT 0,
    NumRec int NOT NULL DEFAULT 0,
    Visto bit NOT NULL DEFAULT 0,
    DataHoraRegisto datetime NULL DEFAULT GETDATE()
)
GO
