-- The database that every program shares (psec.dat): each table and column that the code reads or writes.
-- Dates are stored as 'yyyy-MM-dd HH:mm:ss', booleans as 0/1, times of day as 'HH:mm' text.

create table configs (nome text primary key, valor text);
-- Settings that the task service reads as True/False, as a new database holds them.
insert into configs (nome, valor) values ('ImpNaoArquivoRenomear', 'False'), ('Alocar_Batidas', 'False'), ('ImpArquivoSalvarBatTabelaTemp', 'False');

create table empresas (id integer primary key, nome text, cnpj text);
create table departamentos (id integer primary key, descricao text);
create table funcoes (id integer primary key, descricao text);
create table filtro1 (id integer primary key, descricao text);
create table filtro2 (id integer primary key, descricao text);
create table centro_custos (id integer primary key, descricao text);

create table estruturas (id integer primary key, cod_estrutura text, descricao text, pessoa_responsavel_id integer);
create table estruturas_responsaveis (id integer primary key, estrutura_id integer, responsavel_id integer);

create table funcionarios (
  id integer primary key, nome text, n_folha text, n_identificador text, n_pis text,
  empresa_id integer, departamento_id integer, funcao_id integer, estrutura_id integer,
  filtro1_id integer, filtro2_id integer, centro_custos text,
  invisivel boolean not null default 0,
  web_senha text, web_bloqueado boolean not null default 0, web_nao_altera boolean not null default 0,
  web_solicitacoes boolean not null default 0, web_somente_visto boolean not null default 0,
  web_auto_aceitar boolean not null default 0, web_data_fechamento datetime,
  foto blob);

create table funcionarios_digitais (id integer primary key, funcionario_id integer, template blob, master boolean not null default 0);

create table justificativas (id integer primary key, nome text, BloquearModWeb boolean not null default 0);

create table batidas (
  id integer primary key, funcionario_id integer, data datetime,
  entrada1 text, saida1 text, entrada2 text, saida2 text, entrada3 text, saida3 text,
  entrada4 text, saida4 text, entrada5 text, saida5 text,
  ajuste text, abono2 text, abono3 text, abono4 text);

create table web_acoes (
  id integer primary key, funcionario_id integer, data datetime, tipo integer,
  entrada1 text, saida1 text, entrada2 text, saida2 text, entrada3 text, saida3 text,
  entrada4 text, saida4 text, entrada5 text, saida5 text,
  ajuste text, abono2 text, abono3 text, abono4 text, obs_tela text,
  visto boolean not null default 0, data_solicitacao datetime, solicitante_id integer,
  referencia_id integer, data_aceite datetime);

create table abonos_parciais (
  id integer primary key, funcionario_id integer, data datetime, hora_inicio text, hora_fim text,
  justificativa_id integer, tipo boolean not null default 0);

-- Punch records that an accepted request included by hand (tipo 1) or set aside (tipo 3), with the motive and equipment given.
create table fonte_dados (id integer primary key, funcionario_id integer, data datetime, hora text, equipamento_id integer, tipo integer, motivo text);

create table sobre_aviso (id integer primary key, funcionario_id integer, data datetime, inicio text, fim text);

create table equipamentos (
  id integer primary key, codigo text, descricao text, tipo integer, versao_epron integer,
  tipo_com integer, porta_com integer, ip text, caminho_ip_dinamico text,
  catraca boolean not null default 0, controlar_giro boolean not null default 0, centro_custo_id integer);

create table agenda_tarefas (
  id integer primary key, data datetime, hora text, tipo_momento integer, tipo_tarefa integer,
  ultima_execucao datetime, obs text, backup_remoto boolean not null default 0, configs text, resultado text);

create table agenda_comunicacao (
  id integer primary key, tarefa integer, data datetime, hora datetime, ultima_execucao datetime,
  enviar_data boolean not null default 0, enviar_funcionarios boolean not null default 0,
  enviar_horarios boolean not null default 0, enviar_acionamentos boolean not null default 0,
  receber_registros boolean not null default 0, resultado text);

create table agenda_comunicacao_equips (id integer primary key, agenda_id integer, equipamento_id integer);

create table acessos_negados (
  id integer primary key, n_identificador text, data datetime, hora text, motivo text, equipamento_id integer,
  saida boolean not null default 0);

create table batidas_temporarias (
  id integer primary key, data datetime, hora text, cracha text, equipamento_id integer,
  saida boolean not null default 0, funcao text, nsr text, tipo_campo integer);
