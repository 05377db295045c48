-- Views read by the services and ZALRILIX, defined over the tables of 01..04.

-- Published timetable: one row per slot, with the names and the start time as 'HH:mm'.
CREATE VIEW CC_GrelhaHoraria AS
SELECT CCGrelha.IDG, CCGrelha.Modelo, CCGrelha.DiaSemana, CONVERT(varchar(5), CCGrelha.Hora, 108) AS Hora,
       Salas.Nome AS NomeSala, CCAulas.Nome AS NomeAula, users.Nome AS NomeProfessor,
       CCGrelha.Lotacao, CCGrelha.CentroLocal, CCGrelha.Oculto
FROM CCGrelha
     LEFT JOIN Salas ON CCGrelha.Numsala = Salas.NumSala
     LEFT JOIN CCAulas ON CCGrelha.Aula = CCAulas.IDA
     LEFT JOIN users ON CCGrelha.Professor = users.id_user
WHERE CCGrelha.Eliminado = 0
GO

-- Active clients holding an active plan that includes parking, with the plan's expiry and the
-- card code the car park reads.
CREATE VIEW xPark AS
SELECT Atletas.NumCliente, Atletas.Nome, MAX(ModalidadesCliente.Validade) AS Validade,
       COALESCE(Atletas.CodBar, '') AS CodBar
FROM Atletas
     INNER JOIN ModalidadesCliente ON Atletas.Codigo = ModalidadesCliente.Cliente
     INNER JOIN Modalidades ON ModalidadesCliente.Modalidade = Modalidades.Codigo
WHERE Modalidades.Estacionamento = 1 AND ModalidadesCliente.Desactiva = 0
      AND Atletas.Eliminado = 0 AND Atletas.Inactivo = 0 AND Atletas.NumCliente > 0
GROUP BY Atletas.NumCliente, Atletas.Nome, Atletas.CodBar
GO

-- Sales lines in SAF-T terms: one row per line of a valid, numbered sales document (receipts RE
-- are payments, not invoices). ProductGroup is 'M' + plan code or 'S' + service code; ValorTot /
-- ValorTotSemIVA are the line totals with and without VAT; Debito = 1 for credit notes.
CREATE VIEW SAFTQueryInvoice_line AS
SELECT recibos.ID_Recibo, recibos.TipoDocumento, recibos.Serie, recibos.Numero, recibos.Data,
       recibos.Data AS InvoiceDate, recibos.Debito, recibos.CentroLocal, recibos.Cliente,
       Atletas.NumCliente, recibos.Nome, recibos.Contribuinte,
       recibos.Tipo AS CodigoFP, FormasPagamento.Nome AS NomeFP,
       recibos.CodOperador, recibos.id_Consultor, recibos.id_Comercial, recibos.id_Prof,
       pagamentos_totais.ID_PagTotais, pagamentos_totais.LinhaDoc AS NumLinha,
       pagamentos_totais.Modalidade, pagamentos_totais.Servico,
       CASE WHEN pagamentos_totais.Modalidade > 0 THEN CONCAT('M', pagamentos_totais.Modalidade)
            ELSE CONCAT('S', pagamentos_totais.Servico) END AS ProductGroup,
       COALESCE(Modalidades.Descricao, servicos.Servico) AS NomeGrupo,
       pagamentos_totais.Descricao AS ProductDescription, pagamentos_totais.Quantidade,
       pagamentos_totais.Total AS ValorTot, pagamentos_totais.TotalSemIVA AS ValorTotSemIVA,
       pagamentos_totais.TotalIVA AS ValorTotIVA
FROM recibos
     INNER JOIN pagamentos_totais ON pagamentos_totais.id_Recibo = recibos.ID_Recibo
     LEFT JOIN Atletas ON recibos.Cliente = Atletas.Codigo
     LEFT JOIN FormasPagamento ON recibos.Tipo = FormasPagamento.Codigo
     LEFT JOIN Modalidades ON pagamentos_totais.Modalidade > 0 AND pagamentos_totais.Modalidade = Modalidades.Codigo
     LEFT JOIN servicos ON pagamentos_totais.Modalidade = 0 AND pagamentos_totais.Servico = servicos.Codigo
WHERE recibos.Eliminado = 0 AND recibos.Anulado = 0 AND recibos.Numero > 0
      AND recibos.TipoDocumento <> 'RE' AND pagamentos_totais.Eliminado = 0
GO

-- Unpaid sales documents with an article that has a collection workflow (service 9 opens a
-- process once DataVencimento + DiasAbertura has passed).
CREATE VIEW xNotificacoes AS
SELECT DISTINCT CabDoc.ID_Entidade AS id_cliente, CabDoc.ID_CabDoc AS id_cabdoc, LinhasDoc.id_Artigo AS id_artigo,
       Artigos.id_NotificacoesTipos AS Id_NotificacoesTipos, CabDoc.DataVencimento AS datavencimento,
       NotificacoesTipos.DiasAbertura
FROM CabDoc
     INNER JOIN TipoDoc ON CabDoc.id_TipoDoc = TipoDoc.ID_TipoDoc
     INNER JOIN LinhasDoc ON LinhasDoc.id_CabDoc = CabDoc.ID_CabDoc
     INNER JOIN Artigos ON LinhasDoc.id_Artigo = Artigos.ID_Artigo
     INNER JOIN NotificacoesTipos ON Artigos.id_NotificacoesTipos = NotificacoesTipos.ID_NotificacoesTipos
WHERE CabDoc.Anulado = 0 AND CabDoc.Liquidado = 0 AND CabDoc.ValorPendente > 0 AND TipoDoc.DocVenda = 1
GO

-- Notices of the processes opened by service 9, with the state of their document and the days
-- to the next notice of the notice's phase (phases not configured for the workflow are not
-- listed, so a process stops at its last configured phase).
CREATE VIEW xProcessosDividaAbertos AS
SELECT ProcessosDivida.ID_ProcessosDivida, ProcessosDivida.id_Cliente, ProcessosDivida.Id_CabDoc AS id_cabdoc,
       CabDoc.Liquidado, ProcessosDividaNotifica.ID_ProcessosDividaNotifica, ProcessosDividaNotifica.Fase,
       NotificacoesTiposFase.DiasProximoAviso, ProcessosDivida.Encerrado, ProcessosDividaNotifica.Notificado,
       ProcessosDividaNotifica.ProximoAviso
FROM ProcessosDivida
     INNER JOIN ProcessosDividaNotifica ON ProcessosDividaNotifica.Id_ProcessosDivida = ProcessosDivida.ID_ProcessosDivida
     INNER JOIN CabDoc ON ProcessosDivida.Id_CabDoc = CabDoc.ID_CabDoc
     INNER JOIN NotificacoesTiposFase ON NotificacoesTiposFase.id_NotificacoesTipos = COALESCE(ProcessosDivida.Id_NotificacoesTipo, ProcessosDivida.Id_NotificacoesTipos)
                                     AND NotificacoesTiposFase.Fase = ProcessosDividaNotifica.Fase
GO

-- Instalment processes with their client.
CREATE VIEW C_Parcelares AS
SELECT Parcelares.ID_Parcelares, Parcelares.id_Cliente, Clientes.CodCliente, Clientes.Nome, Clientes.Contribuinte,
       Clientes.NaoEnvioAvisoVenc, Clientes.NivelFinanceiro, Parcelares.NumPrestacoes, Parcelares.Amortiza,
       Parcelares.Tipo, Parcelares.ID_NotificacoesTipos, Parcelares.ProcessoEncerrado
FROM Parcelares
     LEFT JOIN Clientes ON Parcelares.id_Cliente = Clientes.ID_Cliente
GO

-- Unpaid instalments: one row per instalment of a process (template lines left out), with its
-- total and the invoice that billed it (DocDFT/SerieFT/NumDocFT; NULL while not invoiced).
CREATE VIEW C_ParcelaresTotalLinhas AS
SELECT ParcelaresLinhas.id_Parcelares, ParcelaresLinhas.NumPrestacao, ParcelaresLinhas.Data, ParcelaresLinhas.Agrupamento,
       TipoDoc.DescricaoSaft AS DocDFT, CabDoc.Serie AS SerieFT, CabDoc.NumDoc AS NumDocFT,
       ParcelaresLinhas.ValorFaturado_id_CabDoc, SUM(ParcelaresLinhas.Total) AS ValorTotal
FROM ParcelaresLinhas
     LEFT JOIN CabDoc ON ParcelaresLinhas.ValorFaturado_id_CabDoc = CabDoc.ID_CabDoc
     LEFT JOIN TipoDoc ON CabDoc.id_TipoDoc = TipoDoc.ID_TipoDoc
WHERE ParcelaresLinhas.LinhasModelo = 0 AND COALESCE(CabDoc.Liquidado, 0) = 0
GROUP BY ParcelaresLinhas.id_Parcelares, ParcelaresLinhas.NumPrestacao, ParcelaresLinhas.Data, ParcelaresLinhas.Agrupamento,
         TipoDoc.DescricaoSaft, CabDoc.Serie, CabDoc.NumDoc, ParcelaresLinhas.ValorFaturado_id_CabDoc
GO

-- What clients owe: unpaid current-account sales documents outside instalment processes
-- (Tipo 'Aviso de Vencimento', ID = the document) and the unpaid instalments of open processes
-- (Tipo = the process kind, ID = the process). Credit documents count negative.
CREATE VIEW C_AvisosVencimentoCRM AS
SELECT CabDoc.ID_Entidade AS id_Cliente, Clientes.CodCliente, Clientes.Nome, Clientes.Contribuinte,
       Clientes.NaoEnvioAvisoVenc, Clientes.NivelFinanceiro, CabDoc.ID_CabDoc AS ID,
       CONCAT(TipoDoc.DescricaoSaft, ' ', CabDoc.NumDoc, '/', CabDoc.Serie) AS DescPagamento,
       CabDoc.Data, CabDoc.DataVencimento,
       CASE WHEN TipoDoc.Debito = 1 THEN CabDoc.ValorTotcomIVA ELSE -CabDoc.ValorTotcomIVA END AS ValorTotcomIVA,
       CASE WHEN TipoDoc.Debito = 1 THEN CabDoc.ValorPendente ELSE -CabDoc.ValorPendente END AS ValorPendente,
       0 AS NumPrestacao, 0 AS Agrupamento, NULL AS DataParcelar, NULL AS DocDFT, NULL AS SerieFT, NULL AS NumDocFT,
       0 AS ValorFaturado_id_CabDoc, 0 AS ValorTotal, 0 AS Amortiza, 0 AS NumTotPrest,
       'Aviso de Vencimento' AS Tipo, 'Documentos em atraso' AS Titulo, 0 AS TipoNotificacao,
       CabDoc.NumDoc, CabDoc.Serie, TipoDoc.Descricao, DATEDIFF(day, CabDoc.DataVencimento, GETDATE()) AS DiasAtraso
FROM CabDoc
     LEFT JOIN Clientes ON Clientes.ID_Cliente = CabDoc.ID_Entidade
     LEFT JOIN TipoDoc ON CabDoc.id_TipoDoc = TipoDoc.ID_TipoDoc
WHERE CabDoc.Anulado = 0 AND CabDoc.Liquidado = 0 AND TipoDoc.DocVenda = 1 AND TipoDoc.GereCC = 1
      AND CabDoc.ValorPendente > 0 AND CabDoc.id_Parcelares = 0
UNION ALL
SELECT C_Parcelares.id_Cliente, C_Parcelares.CodCliente, C_Parcelares.Nome, C_Parcelares.Contribuinte,
       C_Parcelares.NaoEnvioAvisoVenc, C_Parcelares.NivelFinanceiro, C_ParcelaresTotalLinhas.id_Parcelares AS ID,
       CONCAT('PRESTAÇÃO ', C_ParcelaresTotalLinhas.NumPrestacao, '/', C_Parcelares.NumPrestacoes) AS DescPagamento,
       C_ParcelaresTotalLinhas.Data, C_ParcelaresTotalLinhas.Data AS DataVencimento, 0, 0,
       C_ParcelaresTotalLinhas.NumPrestacao, C_ParcelaresTotalLinhas.Agrupamento, C_ParcelaresTotalLinhas.Data,
       C_ParcelaresTotalLinhas.DocDFT, C_ParcelaresTotalLinhas.SerieFT, C_ParcelaresTotalLinhas.NumDocFT,
       C_ParcelaresTotalLinhas.ValorFaturado_id_CabDoc, C_ParcelaresTotalLinhas.ValorTotal, C_Parcelares.Amortiza,
       C_Parcelares.NumPrestacoes, C_Parcelares.Tipo, CONCAT('Processo ', C_ParcelaresTotalLinhas.id_Parcelares),
       C_Parcelares.ID_NotificacoesTipos, 0, 0, '', 0
FROM C_ParcelaresTotalLinhas
     INNER JOIN C_Parcelares ON C_ParcelaresTotalLinhas.id_Parcelares = C_Parcelares.ID_Parcelares
WHERE C_Parcelares.ProcessoEncerrado = 0
GO

-- Purchase lines for the accountant: one row per article line of a valid purchase document.
-- IVAdedutível is the deductible part of the line's VAT (DeducaoIVA %).
CREATE VIEW xCompras AS
SELECT CabDoc.ID_CabDoc, LinhasDoc.ID_LinhasDoc, CabDoc.Data, TipoDoc.Debito, Artigos.id_TipoArtigo,
       Rubricas.NomeRubrica, Artigos.CodArtigo, LinhasDoc.Descricao AS DescricaoArtigo,
       Fornecedores.CodForn, Fornecedores.Nome, Fornecedores.Contribuinte, TipoDoc.Descricao,
       CabDoc.Serie, CabDoc.NumDoc, LinhasDoc.TotsemIVA, LinhasDoc.TotIVA, LinhasDoc.TotcomIVA, LinhasDoc.TaxaIva,
       Artigos.DeducaoIVA, LinhasDoc.TotIVA * Artigos.DeducaoIVA / 100 AS [IVAdedutível], Fornecedores.TipoMercado
FROM CabDoc
     INNER JOIN TipoDoc ON CabDoc.id_TipoDoc = TipoDoc.ID_TipoDoc
     INNER JOIN Fornecedores ON CabDoc.ID_Entidade = Fornecedores.ID_Fornecedor
     INNER JOIN LinhasDoc ON LinhasDoc.id_CabDoc = CabDoc.ID_CabDoc
     INNER JOIN Artigos ON LinhasDoc.id_Artigo = Artigos.ID_Artigo
     LEFT JOIN Rubricas ON Artigos.id_Rubrica = Rubricas.ID_Rubrica
WHERE TipoDoc.DocCompra = 1 AND CabDoc.Anulado = 0 AND LinhasDoc.LinhaDoc > 0
GO

-- Account movements with their names, the signed value (money out negative) and the balance of
-- the account at the end of the movement's day.
CREATE VIEW C_MovSaldos AS
SELECT M.ID_Mov, M.IvaDeduzir, M.Retencao, M.EstornoCC, M.id_MovOrigem, M.Doc, M.TipoDoc, M.id_Doc, M.DescricaoDoc,
       M.id_Conta, CONTAS.CodigoConta, CONTAS.NomeConta, CONTAS.id_TipoConta, CONTAS.ContaEncerrada,
       M.Data_Mov, M.Data_Doc, M.Data_Val, M.id_FormaPagam, FormasPagam.Descricao, FormasPagam.CodigoFP, M.Debito, M.TRF,
       M.id_Rubrica, Rubricas.CodigoRubrica, Rubricas.NomeRubrica,
       M.id_Entidade, M.Entidade,
       CASE WHEN M.Entidade = 'F' THEN Fornecedores.CodForn ELSE Clientes.CodCliente END AS CodEnt,
       CASE WHEN M.Entidade = 'F' THEN Fornecedores.Nome ELSE Clientes.Nome END AS NomeEnt,
       CASE WHEN M.Entidade = 'F' THEN Fornecedores.Contribuinte ELSE Clientes.Contribuinte END AS Contribuinte,
       M.id_Projecto, Projectos.Designacao, M.Valor, M.Ordem, M.Observacao, M.id_User, users.Nome, M.Terminal, M.NumRec,
       M.Visto, M.DataHoraRegisto,
       CASE WHEN M.Debito = 1 THEN -M.Valor ELSE M.Valor END AS ValorSaldo,
       (SELECT SUM(CASE WHEN S.Debito = 1 THEN -S.Valor ELSE S.Valor END)
        FROM Movimentos AS S WHERE S.id_Conta = M.id_Conta AND S.Data_Mov <= M.Data_Mov) AS SaldoDia
FROM Movimentos AS M
     INNER JOIN CONTAS ON M.id_Conta = CONTAS.ID_conta
     LEFT JOIN FormasPagam ON M.id_FormaPagam = FormasPagam.ID_FormaPagam
     LEFT JOIN Rubricas ON M.id_Rubrica = Rubricas.ID_Rubrica
     LEFT JOIN Clientes ON M.Entidade = 'C' AND M.id_Entidade = Clientes.ID_Cliente
     LEFT JOIN Fornecedores ON M.Entidade = 'F' AND M.id_Entidade = Fornecedores.ID_Fornecedor
     LEFT JOIN Projectos ON M.id_Projecto = Projectos.ID_Projecto
     LEFT JOIN users ON M.id_User = users.id_user
GO
