-- Club sales documents: receipts/invoices (recibos) and their lines (pagamentos_totais, one row
-- per plan, service or product charged, with the period it pays), and the payment methods.

CREATE TABLE FormasPagamento (
    Codigo int NOT NULL PRIMARY KEY,
    Nome nvarchar(100) NULL
)
GO

-- Document header. TipoDocumento: FR (invoice-receipt), FS (simplified invoice), NC (credit
-- note), RE (receipt); Debito = 1 for documents that take money back (credit notes); Valor_Euro:
-- total with VAT; Tipo: payment method (FormasPagamento.Codigo); Cliente: Atletas.Codigo; the
-- name/address fields are the ones printed on the document; CodOperador: user who issued it;
-- id_Consultor/id_Comercial/id_Prof: client manager, salesperson and teacher of the client at the
-- time of sale; id_ReciboOrigem: document a receipt or credit note refers to; DocExportado: handed
-- to ZALRILIX for printing (service 38).
CREATE TABLE recibos (
    ID_Recibo int IDENTITY(1,1) PRIMARY KEY,
    TipoDocumento varchar(2) NOT NULL,
    Serie int NOT NULL,
    Numero int NOT NULL,
    Data datetime NOT NULL,
    Cliente int NOT NULL DEFAULT 0,
    Nome nvarchar(100) NULL,
    Morada nvarchar(150) NULL,
    Codigo_Postal nvarchar(20) NULL,
    Localidade nvarchar(100) NULL,
    Lugar nvarchar(100) NULL,
    Contribuinte nvarchar(20) NULL,
    Tipo int NOT NULL DEFAULT 0,
    Debito bit NOT NULL DEFAULT 0,
    Valor_Euro decimal(14,2) NOT NULL DEFAULT 0,
    TotalSemIVA decimal(14,2) NOT NULL DEFAULT 0,
    TotalIVA decimal(14,2) NOT NULL DEFAULT 0,
    Obs nvarchar(255) NULL,
    CodOperador int NOT NULL DEFAULT 0,
    id_Consultor int NOT NULL DEFAULT 0,
    id_Comercial int NOT NULL DEFAULT 0,
    id_Prof int NOT NULL DEFAULT 0,
    id_ReciboOrigem int NOT NULL DEFAULT 0,
    [Hash] varchar(255) NULL,
    HashControl varchar(4) NULL,
    Anulado bit NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0,
    DocExportado bit NULL,
    CentroLocal int NOT NULL DEFAULT 1,
    Centro int NOT NULL DEFAULT 1,
    Sinc bit NOT NULL DEFAULT 0,
    HoraSinc datetime NULL
)
GO

-- Document lines. Modalidade or Servico tells what is charged (product group 'M' or 'S');
-- Data1/Data2: period paid; Estado: P paid, K, F free month (Id_Justificacao); NCtotalE: amount
-- credited back on this line; Caderneta: number of class tickets; ApresentaPeriodo: print the
-- period on the document.
CREATE TABLE pagamentos_totais (
    ID_PagTotais int IDENTITY(1,1) PRIMARY KEY,
    id_Recibo int NOT NULL DEFAULT 0,
    LinhaDoc int NOT NULL DEFAULT 1,
    Cliente int NOT NULL,
    Modalidade int NOT NULL DEFAULT 0,
    Servico int NOT NULL DEFAULT 0,
    Descricao nvarchar(150) NULL,
    Quantidade int NOT NULL DEFAULT 1,
    ValorUnitario decimal(14,2) NOT NULL DEFAULT 0,
    ValorUnitSemIVA decimal(14,2) NOT NULL DEFAULT 0,
    TaxaIVA decimal(5,2) NOT NULL DEFAULT 0,
    TipoCatIVA varchar(3) NULL,
    MotivoIsencaoIVA nvarchar(100) NULL,
    TotalSemIVA decimal(14,2) NOT NULL DEFAULT 0,
    TotalIVA decimal(14,2) NOT NULL DEFAULT 0,
    Total decimal(14,2) NOT NULL DEFAULT 0,
    NCtotalE decimal(14,2) NOT NULL DEFAULT 0,
    Data1 datetime NULL,
    Data2 datetime NULL,
    Estado char(1) NOT NULL DEFAULT 'P',
    Id_Justificacao int NOT NULL DEFAULT 0,
    Caderneta smallint NOT NULL DEFAULT 0,
    ApresentaPeriodo smallint NOT NULL DEFAULT 0,
    Eliminado bit NOT NULL DEFAULT 0,
    CentroLocal int NOT NULL DEFAULT 1,
    Centro int NOT NULL DEFAULT 1,
    Sinc bit NOT NULL DEFAULT 0,
    HoraSinc datetime NULL
)
GO
