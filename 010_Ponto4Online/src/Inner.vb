' Drives one or more access-control terminals through the EasyInner.dll native library, polling
' them in a single blocking loop and reporting stored and live card reads through events.
' InsereInner loads each terminal's settings from its INI file. Iniciar opens the port of the
' first registered terminal, then moves every terminal through the EstadoOnline steps: ping,
' offline configuration, collection of stored records, online/offline switch settings, online
' configuration, default message and entry modes, and then repeated reads. Each live read is
' classified into a TipoRegistroOnline and raised as RegistroOn, and Responder sends the reply by
' beeping, actuating relays or releasing the catraca, and showing a message. The master and funcao
' fields are shared by all terminals; a function entry or master badge sets them, and tmrLIMPA and
' Responder clear them.
Imports System.Timers

Class Inner


#Region "Declaracao do Inner"
    ''' <summary>
    ''' Each Declare binds a Private method to the export of the same name in EasyInner.dll, and the
    ''' Byte results are compared against the RET_ constants below, where RET_COMANDO_OK (0) is
    ''' success. Calls that take no terminal number are followed in this class by one that does,
    ''' such as EnviarConfiguracoes, and only that last call's result is checked.
    ''' </summary>
    Private Declare Function DefinirTipoConexao Lib "EasyInner.dll" (ByVal Tipo As Byte) As Byte
    Private Declare Function AbrirPortaComunicacao Lib "EasyInner.dll" (ByVal Porta As Integer) As Byte
    Private Declare Sub FecharPortaComunicacao Lib "EasyInner.dll" ()
    Private Declare Function DefinirPadraoCartao Lib "EasyInner.dll" (ByVal Padrao As Byte) As Byte
    Private Declare Function AcionarRele1 Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function AcionarRele2 Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function EnviarComandoAcessoNegado Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ManterRele1Acionado Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ManterRele2Acionado Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function DesabilitarRele1 Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function DesabilitarRele2 Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function AcionarBipCurto Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function AcionarBipLongo Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function Ping Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function PingOnLine Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ResetarModoOnLine Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function LigarBackLite Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function DesligarBackLite Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function LigarBipIntermitente Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function DesligarBipIntermitente Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function LiberarCatracaEntrada Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function LiberarCatracaSaida Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function LiberarCatracaEntradaInvertida Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function LiberarCatracaSaidaInvertida Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function LiberarCatracaDoisSentidos Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function DevolverCartao Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function EngolirCartao Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function LevantarParaOnLine Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ConfigurarLeitorProximidadeHIDAbaTrack2 Lib "EasyInner.dll" () As Byte
    Private Declare Function ConfigurarLeitorProximidadeMotorolaAbaTrack2 Lib "EasyInner.dll" () As Byte
    Private Declare Function ConfigurarLeitorProximidadeWiegand Lib "EasyInner.dll" () As Byte
    Private Declare Function ConfigurarLeitorProximidadeSmartCard Lib "EasyInner.dll" () As Byte
    Private Declare Function ConfigurarLeitorProximidadeAcura Lib "EasyInner.dll" () As Byte
    Private Declare Function ConfigurarLeitorProximidadeWiegandFacilityCode Lib "EasyInner.dll" () As Byte
    Private Declare Function ConfigurarLeitorProximidadeSmartCardAcura Lib "EasyInner.dll" () As Byte
    Private Declare Function ConfigurarInnerOffLine Lib "EasyInner.dll" () As Byte
    Private Declare Function ConfigurarInnerOnLine Lib "EasyInner.dll" () As Byte
    Private Declare Function HabilitarTeclado Lib "EasyInner.dll" (ByVal Habilita As Byte, ByVal Ecoar As Byte) As Byte
    Private Declare Function ConfigurarAcionamento1 Lib "EasyInner.dll" (ByVal Funcao As Byte, ByVal Tempo As Byte) As Byte
    Private Declare Function ConfigurarAcionamento2 Lib "EasyInner.dll" (ByVal Funcao As Byte, ByVal Tempo As Byte) As Byte
    Private Declare Function ConfigurarTipoLeitor Lib "EasyInner.dll" (ByVal Tipo As Byte) As Byte
    Private Declare Function ConfigurarLeitor1 Lib "EasyInner.dll" (ByVal Operacao As Byte) As Byte
    Private Declare Function ConfigurarLeitor2 Lib "EasyInner.dll" (ByVal Operacao As Byte) As Byte
    Private Declare Function DefinirCodigoEmpresa Lib "EasyInner.dll" (ByVal Codigo As Integer) As Byte
    Private Declare Function DefinirNivelAcesso Lib "EasyInner.dll" (ByVal Nivel As Byte) As Byte
    Private Declare Function UtilizarSenhaAcesso Lib "EasyInner.dll" (ByVal Utiliza As Byte) As Byte
    Private Declare Function DefinirTipoListaAcesso Lib "EasyInner.dll" (ByVal Tipo As Byte) As Byte
    Private Declare Function DefinirQuantidadeDigitosCartao Lib "EasyInner.dll" (ByVal Quantidade As Byte) As Byte
    Private Declare Function AvisarQuandoMemoriaCheia Lib "EasyInner.dll" (ByVal Avisa As Byte) As Byte
    Private Declare Function DefinirPorcentagemRevista Lib "EasyInner.dll" (ByVal Porcentagem As Byte) As Byte
    Private Declare Function RegistrarAcessoNegado Lib "EasyInner.dll" (ByVal TipoRegistro As Byte) As Byte
    Private Declare Function CartaoMasterLiberaAcesso Lib "EasyInner.dll" (ByVal Libera As Byte) As Byte
    Private Declare Function DefinirLogicaRele Lib "EasyInner.dll" (ByVal Logica As Byte) As Byte
    Private Declare Function DesabilitarBloqueioCatracaMicroSwitch Lib "EasyInner.dll" (ByVal Desabilita As Byte) As Byte
    Private Declare Function DefinirFuncaoDefaultLeitoresProximidade Lib "EasyInner.dll" (ByVal Funcao As Byte) As Byte
    Private Declare Function DefinirNumeroCartaoMaster Lib "EasyInner.dll" (ByVal Master As String) As Byte
    Private Declare Function DefinirFormasPictogramasMillenium Lib "EasyInner.dll" (ByVal Forma As Byte) As Byte
    Private Declare Function DesabilitarBipCatraca Lib "EasyInner.dll" (ByVal Desabilita As Byte) As Byte
    Private Declare Function DefinirEventoSensor Lib "EasyInner.dll" (ByVal Sensor As Byte, ByVal Evento As Byte, ByVal Tempo As Byte) As Byte
    Private Declare Function PermitirCadastroInnerBioVerid Lib "EasyInner.dll" (ByVal Permite As Byte) As Byte
    Private Declare Function ReceberDataHoraDadosOnLine Lib "EasyInner.dll" (ByVal Recebe As Byte) As Byte
    Private Declare Function InserirQuantidadeDigitoVariavel Lib "EasyInner.dll" (ByVal Digito As Byte) As Byte
    Private Declare Function ConfigurarWiegandDoisLeitores Lib "EasyInner.dll" (ByVal Habilita As Byte, ByVal ExibirMensagem As Byte) As Byte
    Private Declare Function DefinirFuncaoDefaultSensorBiometria Lib "EasyInner.dll" (ByVal Funcao As Byte) As Byte
    '   ***   ENVIO DE CONFIGURACOES PARA O INNER   ***
    Private Declare Function EnviarConfiguracoes Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function EnviarRelogio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Dia As Byte, ByVal Mes As Byte, ByVal Ano As Byte, ByVal Hora As Byte, ByVal Minuto As Byte, ByVal Segundo As Byte) As Byte
    Private Declare Function ReceberRelogio Lib "EasyInner.dll" (ByVal Inner As Integer, ByRef Dia As Byte, ByRef Mes As Byte, ByRef Ano As Byte, ByRef Hora As Byte, ByRef Minuto As Byte, ByRef Segundo As Byte) As Byte
    Private Declare Function EnviarHorarioVerao Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal DiaInicio As Byte, ByVal MesInicio As Byte, ByVal AnoInicio As Byte, ByVal HoraInicio As Byte, ByVal MinutoInicio As Byte, ByVal DiaFim As Byte, ByVal MesFim As Byte, ByVal AnoFim As Byte, ByVal HoraFim As Byte, ByVal MinutoFim As Byte) As Byte
    Private Declare Function ApagarHorariosAcesso Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function InserirHorarioAcesso Lib "EasyInner.dll" (ByVal Horario As Byte, ByVal DiaSemana As Byte, ByVal FaixaDia As Byte, ByVal Hora As Byte, ByVal Minuto As Byte) As Byte
    Private Declare Function EnviarHorariosAcesso Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ApagarListaAcesso Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function InserirUsuarioListaAcesso Lib "EasyInner.dll" (ByVal Cartao As String, ByVal Horario As Byte) As Byte
    Private Declare Function EnviarListaAcesso Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function EnviarMensagemPadraoOnLine Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal ExibirData As Byte, ByVal Mensagem As String) As Byte
    Private Declare Function EnviarMensagemTemporariaOnLine Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal ExibirData As Byte, ByVal Mensagem As String, ByVal Tempo As Byte) As Byte
    Private Declare Function DefinirMensagemEntradaOffLine Lib "EasyInner.dll" (ByVal ExibirData As Byte, ByVal Mensagem As String) As Byte
    Private Declare Function DefinirMensagemSaidaOffLine Lib "EasyInner.dll" (ByVal ExibirData As Byte, ByVal Mensagem As String) As Byte
    Private Declare Function DefinirMensagemPadraoOffLine Lib "EasyInner.dll" (ByVal ExibirData As Byte, ByVal Mensagem As String) As Byte
    Private Declare Function DefinirMensagemFuncaoOffLine Lib "EasyInner.dll" (ByVal Mensagem As String, ByVal Funcao As Byte, ByVal Habilitada As Byte) As Byte
    Private Declare Function HabilitarScoreMensagemOffLine Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Tipo As Byte, ByVal Habilitar As Byte) As Byte
    Private Declare Function EnviarMensagensOffLine Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ApagarMensagensOffLine Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ApagarHorariosSirene Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function InserirHorarioSirene Lib "EasyInner.dll" (ByVal Hora As Byte, ByVal Minuto As Byte, ByVal Segunda As Byte, ByVal Terca As Byte, ByVal Quarta As Byte, ByVal Quinta As Byte, ByVal Sexta As Byte, ByVal Sabado As Byte, ByVal DomingoFeriado As Byte) As Byte
    Private Declare Function EnviarHorariosSirene Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    '   ***   COLETA DE DADOS DO INNER   ***
    Private Declare Function ColetarBilhete Lib "EasyInner.dll" (ByVal Inner As Integer, ByRef Tipo As Byte, ByRef Dia As Byte, ByRef Mes As Byte, ByRef Ano As Byte, ByRef Hora As Byte, ByRef Minuto As Byte, ByVal Cartao As System.Text.StringBuilder) As Byte
    Private Declare Function EnviarFormasEntradasOnLine Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal QtdeDigitosTeclado As Byte, ByVal EcoTeclado As Byte, ByVal FormaEntrada As Byte, ByVal TempoTeclado As Byte, ByVal PosicaoCursorTeclado As Byte) As Byte
    ''' <summary>
    ''' Origem and Complemento come back ByRef and drive the whole classification in Iniciar; the
    ''' card text is written into the StringBuilder.
    ''' </summary>
    Private Declare Function ReceberDadosOnLine Lib "EasyInner.dll" (ByVal Inner As Integer, ByRef Origem As Byte, ByRef Complemento As Byte, ByVal Cartao As System.Text.StringBuilder, ByRef Dia As Byte, ByRef Mes As Byte, ByRef Ano As Byte, ByRef Hora As Byte, ByRef Minuto As Byte, ByRef Segundo As Byte) As Byte
    Private Declare Function LerSensoresInner Lib "EasyInner.dll" (ByVal Inner As Integer, ByRef StatusSensor1 As Byte, ByRef StatusSensor2 As Byte, ByRef StatusSensor3 As Byte) As Byte
    Private Declare Function EnviarMensagemImpressora00 Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Mensagem As String) As Byte
    Private Declare Function EnviarMensagemImpressoraFF Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Mensagem As String) As Byte
    Private Declare Function HabilitarMudancaOnLineOffLine Lib "EasyInner.dll" (ByVal Habilita As Byte, ByVal Tempo As Byte) As Byte
    Private Declare Function DefinirEntradasMudancaOffLine Lib "EasyInner.dll" (ByVal Teclado As Byte, ByVal Leitor1 As Byte, ByVal Leitor2 As Byte, ByVal Catraca As Byte) As Byte
    Private Declare Function DefinirEntradasMudancaOffLineComBiometria Lib "EasyInner.dll" (ByVal Teclado As Byte, ByVal Leitor1 As Byte, ByVal Leitor2 As Byte, ByVal Verificacao As Byte, ByVal identificacao As Byte) As Byte
    Private Declare Function DefinirMensagemPadraoMudancaOffLine Lib "EasyInner.dll" (ByVal ExibirData As Byte, ByVal Mensagem As String) As Byte
    Private Declare Function DefinirMensagemPadraoMudancaOnLine Lib "EasyInner.dll" (ByVal ExibirData As Byte, ByVal Mensagem As String) As Byte
    Private Declare Function DefinirEntradasMudancaOnLine Lib "EasyInner.dll" (ByVal Entrada As Byte) As Byte
    Private Declare Function DefinirConfiguracaoTecladoOnLine Lib "EasyInner.dll" (ByVal Digitos As Byte, ByVal EcoDisplay As Byte, ByVal Tempo As Byte, ByVal PosicaoCursor As Byte) As Byte
    Private Declare Function EnviarConfiguracoesMudancaAutomaticaOnLineOffLine Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function HabilitarScoreFuncoes Lib "EasyInner.dll" (ByVal Funcao As Byte, ByVal Score As Byte) As Byte
    Private Declare Function DefinirConfiguracoesFuncoes Lib "EasyInner.dll" (ByVal Funcao As Byte, ByVal Catraca As Byte, ByVal Rele1 As Byte, ByVal Rele2 As Byte, ByVal Lista As Byte, ByVal Biometria As Byte) As Byte
    Private Declare Function EnviarConfiguracoesFuncoes Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function SolicitarModeloBio Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ReceberModeloBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal OnLine As Byte, ByRef Modelo As Integer) As Byte
    Private Declare Function SolicitarVersaoBio Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ReceberVersaoBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal OnLine As Byte, ByRef VersaoAlta As Integer, ByRef VersaoBaixa As Integer) As Byte
    Private Declare Function SolicitarQuantidadeUsuariosBio Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ReceberQuantidadeUsuariosBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal OnLine As Byte, ByRef Quantidade As Integer) As Byte
    Private Declare Sub InicializarColetaListaUsuariosBio Lib "EasyInner.dll" ()
    Private Declare Function SolicitarListaUsuariosBio Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ReceberPacoteListaUsuariosBio Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ReceberUsuarioLista Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Usuario As String) As Byte
    Private Declare Function TemProximoUsuario Lib "EasyInner.dll" () As Integer
    Private Declare Function TemProximoPacote Lib "EasyInner.dll" () As Integer
    Private Declare Sub SetarBioLight Lib "EasyInner.dll" (ByVal Light As Integer)
    Private Declare Function SolicitarUsuarioCadastradoBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Usuario As String) As Byte
    Private Declare Function ReceberUsuarioCadastradoBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal OnLine As Byte, ByVal Template As String) As Byte
    Private Declare Function SolicitarExclusaoUsuario Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Usuario As String) As Byte
    Private Declare Function UsuarioFoiExcluido Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal OnLine As Byte) As Byte
    Private Declare Function InserirUsuarioLeitorBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Tipo As Byte, ByVal Usuario As String) As Byte
    Private Declare Function ResultadoInsercaoUsuarioLeitorBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal OnLine As Byte) As Byte
    Private Declare Function FazerVerificacaoBiometricaBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Usuario As String) As Byte
    Private Declare Function ResultadoVerificacaoBiometrica Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal OnLine As Byte) As Byte
    Private Declare Function FazerIdentificacaoBiometricaBio Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ResultadoIdentificacaoBiometrica Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal OnLine As Byte, ByVal Usuario As String) As Byte
    Private Declare Function SolicitarTemplateLeitor Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ReceberTemplateLeitor Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal OnLine As Byte, ByVal Template As String) As Byte
    Private Declare Function ConfigurarBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal HabilitaIdentificacao As Byte, ByVal HabilitaVerificacao As Byte) As Byte
    Private Declare Function ResultadoConfiguracaoBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal OnLine As Byte) As Byte
    Private Declare Function EnviarUsuarioBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Template As String) As Byte
    Private Declare Function UsuarioFoiEnviado Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal OnLine As Byte) As Byte
    Private Declare Function CompararDigitalLeitor Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Template As String) As Byte
    Private Declare Function ResultadoComparacaoDigitalLeitor Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal OnLine As Byte) As Byte
    Private Declare Function IncluirUsuarioSemDigitalBio Lib "EasyInner.dll" (ByVal Cartao As String) As Byte
    Private Declare Function EnviarListaUsuariosSemDigitalBio Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    '  ****   CONFIGURACOES DO MODEM ****
    Private Declare Function EnviarStringInicializacaoModem Lib "EasyInner.dll" (ByVal Str As String) As Integer
    Private Declare Function LerByteModem Lib "EasyInner.dll" () As Integer
    Private Declare Function ConectarModem Lib "EasyInner.dll" (ByVal Porta As Integer, ByVal Str As String, ByVal Tom As Integer, ByVal Telefone As String, ByVal Inner As Integer) As Integer
    Private Declare Function ReceberVersaoFirmware Lib "EasyInner.dll" (ByVal Inner As Integer, ByRef Linha As Byte, ByRef Variacao As Integer, ByRef VersaoAlta As Byte, ByRef VersaoBaixa As Byte, ByRef VersaoSufixo As Byte) As Byte

    Private Declare Function SetarInnerOld Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Old As Integer)
    Private Declare Function ConfigurarAjustesSensibilidadeBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Ganho As Byte, ByVal Brilho As Byte, ByVal Contraste As Byte) As Byte
    Private Declare Function ConfigurarAjustesQualidadeBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Registro As Byte, ByVal Verificacao As Byte) As Byte
    Private Declare Function ConfigurarAjustesSegurancaBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Identificacao As Byte, ByVal Verificacao As Byte) As Byte
    Private Declare Function ConfigurarCapturaAdaptativaBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Capturar As Byte, ByVal Total As Byte, ByVal Tempo As Byte) As Byte
    Private Declare Function ConfigurarFiltroBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Habilitar As Byte) As Byte
    Private Declare Function EnviarAjustesBio Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ResultadoEnvioAjustesBio Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal OnLine As Byte) As Byte
    Private Declare Function IncluirUsuarioVerid Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Template As String) As Byte
    Private Declare Function ResultadoInclusaoUsuarioVerid Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function CompararTemplateVerid Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Template As String) As Byte
    Private Declare Function ResultadoComparacaoTemplateVerid Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function CriarUsuarioLeitorVerid Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ResultadoInclusaoUsuarioLeitorVerid Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Template As String) As Byte
    Private Declare Function SolicitarTotalUsuariosVerid Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Modo As Byte) As Byte
    Private Declare Function ReceberTotalUsuariosVerid Lib "EasyInner.dll" (ByVal Inner As Integer, ByRef Total As Integer) As Byte
    Private Declare Function LocalizarPrimeiroUsuarioVerid Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Modo As Byte) As Byte
    Private Declare Function LocalizarProximoUsuarioVerid Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Modo As Byte) As Byte
    Private Declare Function LocalizarUsuarioVerid Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Modo As Byte, ByVal Digitos As Byte, ByVal Cartao As String) As Byte
    Private Declare Function ReceberUsuarioVerid Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Modo As Byte, ByRef Digitos As Byte, ByVal Template As String, ByVal Cartao As String) As Byte
    Private Declare Function ApagarUsuarioVerid Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Cartao As String) As Byte
    Private Declare Function ResultadoExclusaoUsuarioVerid Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ApagarTodosUsuariosVerid Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal SenhaAdm As String) As Byte
    Private Declare Function ResultadoExclusaoTodosUsuariosVerid Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function CompararPINVerid Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Cartao As String) As Byte
    Private Declare Function ResultadoComparacaoPINVerid Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
    Private Declare Function ConfigurarRedeVerid Lib "EasyInner.dll" (ByVal Inner As Integer, ByVal Envia As Byte, ByVal Recebe As Byte, ByVal BroadCast As Byte) As Byte
    Private Declare Function ResultadoConfiguracaoRedeVerid Lib "EasyInner.dll" (ByVal Inner As Integer) As Byte
#End Region

    ''' <summary>
    ''' Terminals in insertion order. Iniciar indexes its per-terminal state arrays by position in
    ''' this list, and Conectar uses only the first entry's connection type and port for all of
    ''' them.
    ''' </summary>
    Private lstInners As New List(Of sInner)
    ''' <summary>
    ''' Set by Parar, possibly from another thread, and checked by Iniciar before each terminal
    ''' step; True ends the loop after the current step.
    ''' </summary>
    Private PararOnline As Boolean = False
    ''' <summary>
    ''' True while a master badge window is open. It is shared by all terminals, skips the master
    ''' check on later reads, is passed to RegistroOn, and is set back to False by tmrLIMPA_Elapsed
    ''' and Responder.
    ''' </summary>
    Private master As Boolean = False
    ''' <summary>
    ''' Function number entered before identifying, or &amp;HFF when none is pending. Iniciar stores
    ''' it after a valid function entry, RegistroOn carries it with the next read, and
    ''' tmrLIMPA_Elapsed resets it.
    ''' </summary>
    Private funcao As Byte = &HFF

    ''' <summary>
    ''' Clears master and funcao 8 seconds after either is set. A System.Timers.Timer raises Elapsed
    ''' on a thread-pool thread and, with the default AutoReset, keeps firing at each interval until
    ''' Responder stops it.
    ''' </summary>
    Private WithEvents tmrLIMPA As New System.Timers.Timer With {.Enabled = False}

    ''' <summary>
    ''' Result codes of the library calls; this class compares only against RET_COMANDO_OK and
    ''' treats every other value as failure.
    ''' </summary>
    Const RET_COMANDO_OK As Byte = 0

    Const RET_COMANDO_ERRO As Byte = 1

    Const RET_PORTA_NAOABERTA As Byte = 2

    Const RET_PORTA_JAABERTA As Byte = 3

    Const RET_DLL_INNER2K_NAO_ENCONTRADA As Byte = 4

    Const RET_DLL_INNERTCP_NAO_ENCONTRADA As Byte = 5

    Const RET_DLL_INNERTCP2_NAO_ENCONTRADA As Byte = 6

    Const RET_ERRO_GPF As Byte = 8

    Const RET_TIPO_CONEXAO_INVALIDA As Byte = 9

    ''' <summary>
    ''' Seconds Conectar keeps pinging the first terminal before giving up.
    ''' </summary>
    Const TIME_OUT As Integer = 20

    ''' <summary>
    ''' Steps of the per-terminal state machine in Iniciar, in the order a terminal passes through
    ''' them; after the first read, VerificarDados and ConfigurarFormasEntrada alternate, and a
    ''' failed PingOnLine drops back to Conectar.
    ''' </summary>
    Enum EstadoOnline
        Conectar
        ConfigurarOff
        ColetarOff
        ConfigurarReconectar
        ConfigurarOn
        EnviarMensagem
        ConfigurarFormasEntrada
        VerificarDados
    End Enum

    ''' <summary>
    ''' Passed to DefinirTipoConexao as a Byte, so Serial is sent as 0 and TCP_IP as 1.
    ''' </summary>
    Enum TipoComunicacao
        Serial
        TCP_IP
    End Enum

    ''' <summary>
    ''' Classification of a live read raised through RegistroOn; Indefinido makes Iniciar show a
    ''' denial instead of raising the event.
    ''' </summary>
    Enum TipoRegistroOnline As Byte
        Indefinido
        Entrada
        Saida
        Funcao
        Giro
    End Enum

    ''' <summary>
    ''' Settings of one terminal, filled by RetornaConfig in the order the INI lines are read; the
    ''' Byte values go straight to the library setters.
    ''' </summary>
    Private Structure sConfig
        Public teclado As Byte
        Public rele1 As Byte
        Public rele2 As Byte
        Public tempo_rele1 As Byte
        Public tempo_rele2 As Byte
        Public tipo_leitor As Byte
        Public leitor1 As Byte
        Public leitor2 As Byte
        Public tipo_lista As Byte
        Public digitos As Byte
        Public usar_master As Byte
        Public on_off As Byte
        Public usar_digitais As Boolean
        Public padrao_topdata As Boolean
        Public codigo_empresa As Integer
        Public habilitar_sentido_offline As Boolean
        Public registro_proximidade As Byte
        Public dois_wiegand As Byte
        Public exibir_msg_leitor2 As Byte
        Public acionar_reles_online As Boolean
        Public cracha_master As String
        Public nao_acionar_reles_funcao As Boolean
    End Structure
    ''' <summary>
    ''' codigo is the terminal number as text; every library call parses it with Integer.Parse, so
    ''' it must be numeric.
    ''' </summary>
    Private Structure sInner
        Public codigo As String
        Public tipo_comunicacao As TipoComunicacao
        Public portacom As Integer
        Public config As sConfig
    End Structure
    ''' <summary>
    ''' One collected offline record: data holds only the date, hora the time as HH:mm text, cracha
    ''' the first 16 characters of the card, and saida is True only for record type 11.
    ''' </summary>
    Public Structure sRegistro
        Public data As DateTime
        Public hora As String
        Public cracha As String
        Public saida As Boolean
    End Structure

    ''' <summary>
    ''' Reads the terminal's INI settings once, here, so later edits to the file reach only
    ''' terminals inserted afterwards. If the file is missing or a line does not parse, the
    ''' exception is logged and the terminal is not added. Duplicate codes are accepted, and
    ''' RetornaInner then returns the first.
    ''' </summary>
    Public Sub InsereInner(ByVal codigo As String, ByVal tipo_comunicacao As TipoComunicacao, ByVal portacom As Integer)
        Try
            lstInners.Add(New sInner With {.codigo = codigo, .tipo_comunicacao = tipo_comunicacao, .portacom = portacom, .config = RetornaConfig(codigo)})
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub

    Public Function TotalInners() As Integer
        Return lstInners.Count
    End Function


    ''' <summary>
    ''' Reads the settings by position, one value per line, so adding or removing a line in the file
    ''' shifts every later value. The first line and several single lines between groups are read
    ''' and discarded. Byte.Parse rejects values above 255 or non-numeric text, and the exception
    ''' reaches InsereInner.
    ''' </summary>
    Private Function RetornaConfig(ByVal codigo As String) As sConfig
        RetornaConfig = New sConfig
        Using leitor As New IO.StreamReader(Online.CaminhoAplicacao & "InnerCom\config" & Integer.Parse(codigo).ToString("000") & ".ini")
            With leitor
                ' Discarded; every skipped read here and below must stay in step with the file
                ' layout.
                .ReadLine()
                RetornaConfig.teclado = Byte.Parse(.ReadLine())
                RetornaConfig.rele1 = Byte.Parse(.ReadLine())
                RetornaConfig.rele2 = Byte.Parse(.ReadLine())
                RetornaConfig.tempo_rele1 = Byte.Parse(.ReadLine())
                RetornaConfig.tempo_rele2 = Byte.Parse(.ReadLine())
                RetornaConfig.tipo_leitor = Byte.Parse(.ReadLine())
                RetornaConfig.leitor1 = Byte.Parse(.ReadLine())
                RetornaConfig.leitor2 = Byte.Parse(.ReadLine())
                .ReadLine()

                RetornaConfig.tipo_lista = Byte.Parse(.ReadLine())
                RetornaConfig.digitos = Byte.Parse(.ReadLine())
                RetornaConfig.usar_master = Byte.Parse(.ReadLine())
                .ReadLine()
                .ReadLine()

                RetornaConfig.on_off = Byte.Parse(.ReadLine())
                ' CBool on the line text accepts True or False as words, or a number where 0 is
                ' False.
                RetornaConfig.usar_digitais = CBool(.ReadLine())
                RetornaConfig.padrao_topdata = CBool(.ReadLine())
                ' Read as Integer, unlike the Byte fields, so it may exceed 255.
                RetornaConfig.codigo_empresa = Integer.Parse(.ReadLine())
                RetornaConfig.habilitar_sentido_offline = CBool(.ReadLine())
                RetornaConfig.registro_proximidade = Byte.Parse(.ReadLine())
                RetornaConfig.dois_wiegand = Byte.Parse(.ReadLine())
                RetornaConfig.exibir_msg_leitor2 = Byte.Parse(.ReadLine())
                .ReadLine()

                RetornaConfig.acionar_reles_online = CBool(.ReadLine())
                ' Kept as text; Configurar sends it as-is, and the master comparison in Iniciar
                ' only runs when it is numeric.
                RetornaConfig.cracha_master = .ReadLine()
                RetornaConfig.nao_acionar_reles_funcao = CBool(.ReadLine())

                .Close()
            End With
        End Using
    End Function


    ''' <summary>
    ''' Linear search by code. When no terminal matches, the loop ends without Return and the
    ''' function yields a default sInner whose config has every field zero, False or Nothing.
    ''' </summary>
    Private Function RetornaInner(ByVal Codigo As String) As sInner
        For I As Integer = 0 To lstInners.Count - 1
            If lstInners(I).codigo = Codigo Then
                Return lstInners(I)
            End If
        Next
    End Function

    ''' <summary>
    ''' Raised on every state change, including the initial Conectar reported for each terminal
    ''' before the port is opened.
    ''' </summary>
    Public Event MudouEstado(ByVal Codigo As String, ByVal Estado As EstadoOnline)
    ''' <summary>
    ''' Raised once per ColetarOff with all collected records, and only when there is at least one.
    ''' </summary>
    Public Event RegistrosOff(ByVal Codigo As String, ByVal Registros As List(Of sRegistro))
    ''' <summary>
    ''' Raised for a classified live read; Master and Funcao carry the shared master and funcao
    ''' values at that moment, and Teclado is True for Complemento 65, 66 or 67.
    ''' </summary>
    Public Event RegistroOn(ByVal Codigo As String, ByVal Cracha As String, ByVal Tipo As TipoRegistroOnline, ByVal Master As Boolean, ByVal Funcao As Byte, ByVal Teclado As Boolean)

    ''' <summary>
    ''' Blocks the calling thread until Parar is called. With an empty list the arrays are empty,
    ''' lstInners(0) throws and the exception is logged. Only the first terminal's port is opened,
    ''' and every terminal is then served by its number over it, one step per terminal per pass, so
    ''' a slow call on one terminal delays the others.
    ''' </summary>
    Public Sub Iniciar()
        Dim Origem As Byte
        Dim Complemento As Byte
        Try
            PararOnline = False
            ' Per-terminal state and time of the last PingOnLine, indexed like lstInners.
            Dim Estado(lstInners.Count - 1) As EstadoOnline
            Dim TempoVerificaNoOnline(lstInners.Count - 1) As Date
            For I As Integer = 0 To lstInners.Count - 1
                RaiseEvent MudouEstado(lstInners(I).codigo, EstadoOnline.Conectar)
                Estado(I) = EstadoOnline.Conectar
                TempoVerificaNoOnline(I) = Now
            Next
            ' Conectar pings only the first terminal; if it does not answer within TIME_OUT,
            ' Iniciar returns without polling any terminal.
            If Conectar(lstInners(0)) Then
                Do While Not PararOnline
                    For I As Integer = 0 To lstInners.Count - 1
                        ' Parar is honoured between terminals, never in the middle of a step.
                        If PararOnline Then Exit For

                        Select Case Estado(I)
                            Case EstadoOnline.Conectar
                                ' A terminal stays in Conectar, pinged once per pass, until it
                                ' answers.
                                If Ping(Integer.Parse(lstInners(I).codigo)) = RET_COMANDO_OK Then
                                    RaiseEvent MudouEstado(lstInners(I).codigo, EstadoOnline.ConfigurarOff)
                                    Estado(I) = EstadoOnline.ConfigurarOff
                                End If
                            Case EstadoOnline.ConfigurarOff
                                ' Sends the settings with ConfigurarInnerOffLine selected; a False
                                ' result retries this step on the next pass, as with every step
                                ' below.
                                If Configurar(lstInners(I), False) Then
                                    RaiseEvent MudouEstado(lstInners(I).codigo, EstadoOnline.ColetarOff)
                                    Estado(I) = EstadoOnline.ColetarOff

                                End If
                            Case EstadoOnline.ColetarOff
                                ' ColetarOff always returns True, so collection runs once each
                                ' time a terminal comes through Conectar.
                                If ColetarOff(lstInners(I)) Then
                                    RaiseEvent MudouEstado(lstInners(I).codigo, EstadoOnline.ConfigurarReconectar)
                                    Estado(I) = EstadoOnline.ConfigurarReconectar
                                End If
                            Case EstadoOnline.ConfigurarReconectar
                                ' Sends the automatic online/offline switch settings before the
                                ' online configuration.
                                If ConfigurarModoOnOff(lstInners(I)) Then
                                    RaiseEvent MudouEstado(lstInners(I).codigo, EstadoOnline.ConfigurarOn)
                                    Estado(I) = EstadoOnline.ConfigurarOn
                                End If
                            Case EstadoOnline.ConfigurarOn
                                ' Same settings as ConfigurarOff, now with ConfigurarInnerOnLine
                                ' selected.
                                If Configurar(lstInners(I), True) Then
                                    RaiseEvent MudouEstado(lstInners(I).codigo, EstadoOnline.EnviarMensagem)
                                    Estado(I) = EstadoOnline.EnviarMensagem

                                End If
                            Case EstadoOnline.EnviarMensagem
                                ' Sends the default online message with the date flag set to 1 and
                                ' empty text.
                                If EnviarMensagemPadraoOnLine(Integer.Parse(lstInners(I).codigo), 1, "") = RET_COMANDO_OK Then
                                    RaiseEvent MudouEstado(lstInners(I).codigo, EstadoOnline.ConfigurarFormasEntrada)
                                    Estado(I) = EstadoOnline.ConfigurarFormasEntrada

                                End If
                            Case EstadoOnline.ConfigurarFormasEntrada
                                ' Sends the entry mode from RetornaFormasEntradas with the
                                ' configured digit count and teclado as the keyboard echo; 10 and
                                ' 17 go to the keyboard time and cursor position parameters and
                                ' match the values ConfigurarModoOnOff sends. This step is
                                ' repeated after every read.
                                If EnviarFormasEntradasOnLine(Integer.Parse(lstInners(I).codigo), lstInners(I).config.digitos, lstInners(I).config.teclado, RetornaFormasEntradas(lstInners(I).config), 10, 17) = RET_COMANDO_OK Then
                                    RaiseEvent MudouEstado(lstInners(I).codigo, EstadoOnline.VerificarDados)
                                    Estado(I) = EstadoOnline.VerificarDados

                                End If
                            Case EstadoOnline.VerificarDados
                                ' A new builder per attempt, so text from an earlier read never
                                ' carries over.
                                Dim strCartao As New Text.StringBuilder
                                ' The six trailing zeros are literals passed ByRef, so Visual
                                ' Basic hands the library temporaries and the returned date and
                                ' time are discarded.
                                If ReceberDadosOnLine(Integer.Parse(lstInners(I).codigo), Origem, Complemento, strCartao, 0, 0, 0, 0, 0, 0) = RET_COMANDO_OK Then
                                    Dim strLCD As String = ""
                                    Dim saidaEscrita As Boolean = False
                                    ' Checked in this order: origin 5, origin 7, Complemento
                                    ' 65 with no number, '#', then an empty card. Each of these only shows a
                                    ' message with a long beep at the end of the block; no
                                    ' RegistroOn is raised.
                                    If Origem = 5 Then
                                        strLCD = "     Tempo          esgotado    "
                                        saidaEscrita = True
                                    ElseIf Origem = 7 Then
                                        strLCD = " ** LIBERADO **     Saida OK    "
                                        saidaEscrita = True
                                    ElseIf Complemento = 65 AndAlso strCartao.ToString = "" Then  ' funcao
                                        strLCD = "Informe o numero    da funcao   "
                                        saidaEscrita = True
                                    ElseIf Complemento = 35 Then  '#
                                        strLCD = " Escolher saida    ou entrada   "
                                        saidaEscrita = True
                                    ElseIf strCartao.ToString = "" Then ' nao digitou cartao
                                        strLCD = " Matricula nao   foi digitada   "
                                        saidaEscrita = True

                                    Else
                                        ' Reads that reach here have a non-empty card and are
                                        ' neither origin 5 or 7 nor Complemento 35.
                                        Dim TipoRegistro As TipoRegistroOnline = TipoRegistroOnline.Indefinido
                                        Dim AcionarRele As Boolean = False
                                        Dim ExibirTeclado As Boolean = False
                                        Dim EhFuncao As Boolean = False
                                        ' Origin 6 is always Giro whatever the Complemento.
                                        ' Otherwise Complemento 0 and 67 give Saida, 1 and 66 give
                                        ' Entrada, 65 gives Funcao, and any other value leaves
                                        ' Indefinido; 65, 66 and 67 also set ExibirTeclado.
                                        If Origem = 6 Then
                                            TipoRegistro = TipoRegistroOnline.Giro
                                        Else
                                            Select Case Complemento
                                                Case 0
                                                    TipoRegistro = TipoRegistroOnline.Saida

                                                Case 1
                                                    TipoRegistro = TipoRegistroOnline.Entrada

                                                Case 67
                                                    TipoRegistro = TipoRegistroOnline.Saida
                                                    ExibirTeclado = True

                                                Case 66
                                                    TipoRegistro = TipoRegistroOnline.Entrada
                                                    ExibirTeclado = True

                                                Case 65
                                                    TipoRegistro = TipoRegistroOnline.Funcao
                                                    ExibirTeclado = True
                                            End Select
                                        End If

                                        ' Origin 2 follows leitor1 and origin 3 follows leitor2:
                                        ' when that setting is 4, Entrada and Saida are swapped,
                                        ' while Funcao, Giro and Indefinido stay as they are.
                                        If Origem = 2 Then
                                            If lstInners(I).config.leitor1 = 4 Then
                                                InverteSentido(TipoRegistro)
                                            End If
                                        ElseIf Origem = 3 Then
                                            If lstInners(I).config.leitor2 = 4 Then
                                                InverteSentido(TipoRegistro)
                                            End If
                                        End If

                                        If TipoRegistro = TipoRegistroOnline.Funcao Then
                                            EhFuncao = True

                                            ' Function numbers run from 0 to 99, and the card text
                                            ' must be all digits or the conversion throws and
                                            ' leaves Iniciar through its Catch. For "7" the
                                            ' display gets "   Funcao  07   " followed by "
                                            ' Identifique-se ", funcao becomes 7 and the 8-second
                                            ' timer starts; no RegistroOn is raised for this read.
                                            If Convert.ToUInt64(strCartao.ToString) > 99 Then
                                                AcionarBipLongo(Integer.Parse(lstInners(I).codigo))
                                                strLCD = "     Funcao        incorreta   "
                                                EnviarMensagemTemporariaOnLine(Integer.Parse(lstInners(I).codigo), 0, strLCD, 3)
                                            Else
                                                AcionarBipCurto(Integer.Parse(lstInners(I).codigo))
                                                strLCD = "   Funcao  " & Convert.ToInt32(strCartao.ToString).ToString("00") & "   "
                                                strLCD &= " Identifique-se "
                                                EnviarMensagemTemporariaOnLine(Integer.Parse(lstInners(I).codigo), 0, strLCD, 3)
                                                ' Stored in the shared field, so the next read on
                                                ' any terminal carries this number.
                                                funcao = Convert.ToByte(strCartao.ToString())
                                                ' Interval is set before each start; the master
                                                ' branch below uses Enabled = True, which has the
                                                ' same effect.
                                                tmrLIMPA.Interval = 8000
                                                tmrLIMPA.Start()
                                            End If
                                        Else
                                            ' The master check runs only for Entrada, Saida or
                                            ' Indefinido reads from origins other than 1, and only
                                            ' while no master window is open.
                                            If (Not TipoRegistro = TipoRegistroOnline.Giro) And (Not TipoRegistro = TipoRegistroOnline.Funcao) And (Not master) And (Not Origem = 1) Then
                                                Dim ehmaster As Integer
                                                ' Both texts are compared as ULong, so leading zeros
                                                ' do not matter: a card "00123" matches a master
                                                ' "123".
                                                If IsNumeric(lstInners(I).config.cracha_master) AndAlso ULong.Parse(strCartao.ToString) = ULong.Parse(lstInners(I).config.cracha_master) Then
                                                    ehmaster = 1
                                                Else
                                                    ehmaster = 0
                                                End If
                                                ' A match only counts when usar_master is 1. It
                                                ' opens an 8-second window: master turns True for
                                                ' all terminals and AcionarRele keeps RegistroOn
                                                ' from being raised for this read, while later reads
                                                ' carry Master = True until the window is cleared.
                                                If ehmaster = 1 And lstInners(I).config.usar_master = 1 Then
                                                    AcionarBipCurto(Integer.Parse(lstInners(I).codigo))
                                                    strLCD = "Cracha Master   Liberado 5 segs"
                                                    EnviarMensagemTemporariaOnLine(Integer.Parse(lstInners(I).codigo), 0, strLCD, 3)
                                                    master = True
                                                    AcionarRele = True
                                                    tmrLIMPA.Interval = 8000
                                                    tmrLIMPA.Enabled = True
                                                End If
                                            End If
                                        End If

                                        ' Indefinido shows a denial with a long beep; otherwise
                                        ' RegistroOn is raised unless this read opened a master
                                        ' window or entered a function number.
                                        If TipoRegistro = TipoRegistroOnline.Indefinido Then
                                            strLCD = "  Comando negado pelo servidor  "
                                            saidaEscrita = True
                                        ElseIf (Not AcionarRele) And Not EhFuncao Then
                                            ' The card text is passed as read, together with the
                                            ' shared master and funcao, so a read that follows a
                                            ' function entry carries that function number.
                                            RaiseEvent RegistroOn(lstInners(I).codigo, strCartao.ToString, TipoRegistro, master, funcao, ExibirTeclado)
                                        End If
                                    End If

                                    ' All display-only outcomes share this 3-second message and
                                    ' long beep; function and master reads sent their own message
                                    ' above.
                                    If saidaEscrita Then
                                        EnviarMensagemTemporariaOnLine(Integer.Parse(lstInners(I).codigo), 0, strLCD, 3)
                                        AcionarBipLongo(Integer.Parse(lstInners(I).codigo))
                                    End If
                                    ' Every handled read, raised or not, returns the terminal to
                                    ' ConfigurarFormasEntrada so the entry mode is sent again
                                    ' before the next read.
                                    RaiseEvent MudouEstado(lstInners(I).codigo, EstadoOnline.ConfigurarFormasEntrada)
                                    Estado(I) = EstadoOnline.ConfigurarFormasEntrada
                                Else
                                    ' This runs only when no data arrived, and sends at most
                                    ' one PingOnLine every 3 seconds per terminal. A failed
                                    ' ping drops the terminal back to Conectar. It then
                                    ' repeats the whole configuration and offline collection.
                                    If (Now - TempoVerificaNoOnline(I)).TotalSeconds > 3 Then
                                        TempoVerificaNoOnline(I) = Now
                                        If Not PingOnLine(Integer.Parse(lstInners(I).codigo)) = RET_COMANDO_OK Then
                                            RaiseEvent MudouEstado(lstInners(I).codigo, EstadoOnline.Conectar)
                                            Estado(I) = EstadoOnline.Conectar
                                        End If
                                    End If
                                End If
                        End Select
                    Next
                Loop
                ' Reached only after Parar; the single port opened by Conectar is closed once for
                ' all terminals.
                Desconectar()
            End If
        Catch ex As Exception
            ' Any exception inside the loop ends polling for every terminal: it is logged here and
            ' Desconectar is skipped.
            GravaLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the reply for a read from terminal Codigo. A denial gives a long beep and the message;
    ''' otherwise a short beep, then relays or the catraca release for the direction, then the
    ''' message. With acionar_reles_online, an entry fires relay 1 when rele1 is 1 or 2 and relay 2
    ''' when rele2 is 1 or 2, and an exit uses 1 or 3, so rele1 = 2 with rele2 = 3 fires only relay
    ''' 1 on entry and only relay 2 on exit.
    ''' </summary>
    Public Sub Responder(ByVal Codigo As String, ByVal Mensagem As String, ByVal Saida As Boolean, ByVal Negado As Boolean, ByVal ComFuncao As Boolean)
        Try
            If Negado Then
                AcionarBipLongo(Integer.Parse(Codigo))
                EnviarMensagemTemporariaOnLine(Integer.Parse(Codigo), 0, Mensagem, 3)
            Else
                AcionarBipCurto(Integer.Parse(Codigo))

                If Not Saida Then
                    ' An unknown Codigo gets RetornaInner's default config, whose
                    ' acionar_reles_online is False, so LiberarCatracaEntrada is called.
                    With RetornaInner(Codigo).config
                        If .acionar_reles_online Then
                            ' Relays are skipped only when the read came with a function and
                            ' nao_acionar_reles_funcao is set; the beep and message are still
                            ' sent.
                            Dim pode_acionar = Not (ComFuncao AndAlso .nao_acionar_reles_funcao)
                            If pode_acionar Then
                                If (.rele1 = 1 Or .rele1 = 2) Then
                                    AcionarRele1(Integer.Parse(Codigo))
                                End If

                                If (.rele2 = 1 Or .rele2 = 2) Then
                                    AcionarRele2(Integer.Parse(Codigo))
                                End If
                            End If
                        Else
                            LiberarCatracaEntrada(Integer.Parse(Codigo))
                        End If
                    End With
                Else
                    ' Mirrors the entry branch, with relay value 3 in place of 2 and
                    ' LiberarCatracaSaida in place of LiberarCatracaEntrada.
                    With RetornaInner(Codigo).config
                        If .acionar_reles_online Then
                            Dim pode_acionar = Not (ComFuncao AndAlso .nao_acionar_reles_funcao)
                            If pode_acionar Then
                                If (.rele1 = 1 Or .rele1 = 3) Then
                                    AcionarRele1(Integer.Parse(Codigo))
                                End If

                                If (.rele2 = 1 Or .rele2 = 3) Then
                                    AcionarRele2(Integer.Parse(Codigo))
                                End If
                            End If
                        Else
                            LiberarCatracaSaida(Integer.Parse(Codigo))
                        End If
                    End With
                End If
                ' In both directions the message is shown after the relays or catraca have been
                ' actuated.
                EnviarMensagemTemporariaOnLine(Integer.Parse(Codigo), 0, Mensagem, 3)
            End If
        Catch ex As Exception
            GravaLog(ex)
        End Try
        ' Outside the Try, so every call, whether it failed or not, clears master and funcao for
        ' all terminals and stops the timer, closing any pending function or master window.
        tmrLIMPA_Elapsed(Nothing, Nothing)
        tmrLIMPA.Stop()
    End Sub

    ''' <summary>
    ''' Only sets the flag and returns at once; Iniciar sees it before its next terminal step and
    ''' then closes the port.
    ''' </summary>
    Public Sub Parar()
        PararOnline = True
    End Sub

    ''' <summary>
    ''' Called by the timer and directly by Responder, which passes Nothing for both arguments; the
    ''' body uses neither.
    ''' </summary>
    Private Sub tmrLIMPA_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrLIMPA.Elapsed
        master = False
        funcao = CByte(&HFF)
    End Sub

#Region "Rotinas do Inner"
    ''' <summary>
    ''' Selects the connection type, closes any open port and opens the configured one, then pings
    ''' the terminal until it answers or TIME_OUT seconds pass. A failing connection-type or port
    ''' call returns False at once.
    ''' </summary>
    Private Function Conectar(ByVal equip As sInner) As Boolean
        Dim Ret As Byte = DefinirTipoConexao(equip.tipo_comunicacao)
        If Ret <> RET_COMANDO_OK Then
            Return False
        End If
        FecharPortaComunicacao()
        Ret = AbrirPortaComunicacao(equip.portacom)
        If Ret <> RET_COMANDO_OK Then
            Return False
        End If
        Dim Tempo As Date = Now
        Do
            ' No delay between attempts, so the terminal is pinged continuously for up to 20
            ' seconds.
            Ret = Ping(Integer.Parse(equip.codigo))
        Loop Until ((Now - Tempo).TotalSeconds > TIME_OUT) Or Ret = RET_COMANDO_OK
        Return Ret = RET_COMANDO_OK
    End Function
    Private Sub Desconectar()
        FecharPortaComunicacao()
    End Sub

#Region "Tido caso seja necessario com protocolo"
    ''' <summary>
    ''' Sends the full settings to one terminal in online or offline mode. The setters take no
    ''' terminal number and their results are ignored; only EnviarConfiguracoes, which names the
    ''' terminal, decides the return value, and False makes Iniciar repeat the step on the next
    ''' pass.
    ''' </summary>
    Private Function Configurar(ByVal equip As sInner, ByVal Online As Boolean) As Boolean

        ' Not on the Boolean card-standard flag is converted to the Byte argument, False to 0 and
        ' True to a nonzero byte, so the value sent is the inverse of that config flag.
        DefinirPadraoCartao(Not (equip.config.padrao_topdata))

        If Online Then
            ConfigurarInnerOnLine()
        Else
            ConfigurarInnerOffLine()
        End If

        ' Keyboard echo is 0 here, while the online entry-mode calls pass teclado as the echo
        ' value.
        HabilitarTeclado(equip.config.teclado, 0)
        ConfigurarAcionamento1(equip.config.rele1, equip.config.tempo_rele1)
        ConfigurarAcionamento2(equip.config.rele2, equip.config.tempo_rele2)
        ConfigurarTipoLeitor(equip.config.tipo_leitor)
        ConfigurarLeitor1(equip.config.leitor1)
        ConfigurarLeitor2(equip.config.leitor2)
        DefinirTipoListaAcesso(equip.config.tipo_lista)
        DefinirQuantidadeDigitosCartao(equip.config.digitos)
        CartaoMasterLiberaAcesso(equip.config.usar_master)

        ' The company code is sent only when the card-standard flag is True.
        If equip.config.padrao_topdata Then
            DefinirCodigoEmpresa(equip.config.codigo_empresa)
        End If

        DefinirFuncaoDefaultLeitoresProximidade(equip.config.registro_proximidade)
        ConfigurarWiegandDoisLeitores(equip.config.dois_wiegand, equip.config.exibir_msg_leitor2)
        ' The master badge text is sent even when usar_master is 0; CartaoMasterLiberaAcesso above
        ' carries that setting.
        DefinirNumeroCartaoMaster(equip.config.cracha_master)
        Return EnviarConfiguracoes(Integer.Parse(equip.codigo)) = RET_COMANDO_OK
    End Function

#End Region    
    ''' <summary>
    ''' Collects stored records until ColetarBilhete returns anything other than OK, then raises
    ''' RegistrosOff once with all of them. It always returns True, so Iniciar moves on however the
    ''' loop ended.
    ''' </summary>
    Private Function ColetarOff(ByVal equip As sInner) As Boolean
        Dim cracha As New Text.StringBuilder
        Dim registros As New List(Of sRegistro)

        ' The card standard and digit count are set before collecting, with the same values
        ' Configurar uses.
        DefinirPadraoCartao(Not (equip.config.padrao_topdata))
        DefinirQuantidadeDigitosCartao(equip.config.digitos)

        Dim reg As sRegistro
        Dim Ret As Byte
        Dim Tipo, Mes, Dia, Ano, Hora, Minuto As Byte

        Do
            ' Tipo and the date bytes are ByRef outputs reused on every iteration.
            Ret = ColetarBilhete(Integer.Parse(equip.codigo), Tipo, Dia, Mes, Ano, Hora, Minuto, cracha)
            If Ret = RET_COMANDO_OK Then
                ' Type codes above 99 are reduced by 100 and only results below 12 are kept, so
                ' 111 becomes an exit record (11), 110 a record with saida False (10), and 15 is
                ' dropped.
                If Tipo > 99 Then
                    Tipo -= CByte(100)
                End If
                If Tipo < 12 Then
                    ' Resetting to Nothing clears every field of the structure before it is
                    ' refilled.
                    reg = Nothing
                    ' The string is day/month/year with two digits each, and Date.Parse reads
                    ' it under the current culture.
                    reg.data = Date.Parse(Dia.ToString("00") & "/" & Mes.ToString("00") & "/" & Ano.ToString("00"))
                    reg.hora = Hora.ToString("00") & ":" & Minuto.ToString("00")
                    ' Needs at least 16 characters of card text; a shorter text throws and leaves
                    ' Iniciar through its Catch.
                    reg.cracha = cracha.ToString.Substring(0, 16)
                    reg.saida = Tipo = 11
                    registros.Add(reg)
                End If
            End If
        Loop While Ret = RET_COMANDO_OK
        If registros.Count > 0 Then
            RaiseEvent RegistrosOff(equip.codigo, registros)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Sends the automatic online/offline switching settings: on_off with 15 as the time value, the
    ''' offline-switch entries (biometric Verificacao 1 and identificacao 0 when usar_digitais is
    ''' set, Catraca 0 otherwise), the online keyboard setup and the online entry mode. Only the
    ''' final EnviarConfiguracoesMudancaAutomaticaOnLineOffLine result counts.
    ''' </summary>
    Private Function ConfigurarModoOnOff(ByVal equip As sInner) As Boolean
        HabilitarMudancaOnLineOffLine(equip.config.on_off, 15)
        If equip.config.usar_digitais Then
            DefinirEntradasMudancaOffLineComBiometria(equip.config.teclado, equip.config.leitor1, equip.config.leitor2, 1, 0)
        Else
            DefinirEntradasMudancaOffLine(equip.config.teclado, equip.config.leitor1, equip.config.leitor2, 0)
        End If

        ' Same 10 and 17 as the EnviarFormasEntradasOnLine call in Iniciar; change both together.
        DefinirConfiguracaoTecladoOnLine(equip.config.digitos, equip.config.teclado, 10, 17)

        ' Same code that Iniciar sends in ConfigurarFormasEntrada, so both paths agree on the
        ' entry mode.
        DefinirEntradasMudancaOnLine(RetornaFormasEntradas(equip.config))
        Return EnviarConfiguracoesMudancaAutomaticaOnLineOffLine(Integer.Parse(equip.codigo)) = RET_COMANDO_OK
    End Function

    ''' <summary>
    ''' Maps teclado, whether each reader setting is nonzero, and usar_digitais to an entry-mode
    ''' code: 1 to 7 without digitais, 10 to 14 with. For example teclado 1, leitor1 3, leitor2 0
    ''' gives 4 without digitais and 12 with them. Combinations not listed, such as teclado 0 with
    ''' both readers 0, a teclado other than 0 or 1, or only leitor2 with digitais, fall through and
    ''' return the initial 0.
    ''' </summary>
    Private Function RetornaFormasEntradas(ByVal Config As sConfig) As Byte
        RetornaFormasEntradas = 0
        If Config.teclado = 1 And Config.leitor1 = 0 And Config.leitor2 = 0 And Not Config.usar_digitais Then
            Return 1
        ElseIf Config.teclado = 0 And Config.leitor1 <> 0 And Config.leitor2 = 0 And Not Config.usar_digitais Then
            Return 2
        ElseIf Config.teclado = 0 And Config.leitor1 = 0 And Config.leitor2 <> 0 And Not Config.usar_digitais Then
            Return 3
        ElseIf Config.teclado = 1 And Config.leitor1 <> 0 And Config.leitor2 = 0 And Not Config.usar_digitais Then
            Return 4
        ElseIf Config.teclado = 1 And Config.leitor1 = 0 And Config.leitor2 <> 0 And Not Config.usar_digitais Then
            Return 5
        ElseIf Config.teclado = 0 And Config.leitor1 <> 0 And Config.leitor2 <> 0 And Not Config.usar_digitais Then
            Return 6
        ElseIf Config.teclado = 1 And Config.leitor1 <> 0 And Config.leitor2 <> 0 And Not Config.usar_digitais Then
            Return 7
        ElseIf Config.teclado = 1 And Config.leitor1 = 0 And Config.leitor2 = 0 And Config.usar_digitais Then
            Return 10
        ElseIf Config.teclado = 0 And Config.leitor1 <> 0 And Config.leitor2 = 0 And Config.usar_digitais Then
            Return 11
        ElseIf Config.teclado = 1 And Config.leitor1 <> 0 And Config.leitor2 = 0 And Config.usar_digitais Then
            Return 12
        ElseIf Config.teclado = 0 And Config.leitor1 <> 0 And Config.leitor2 <> 0 And Config.usar_digitais Then
            Return 13
        ElseIf Config.teclado = 1 And Config.leitor1 <> 0 And Config.leitor2 <> 0 And Config.usar_digitais Then
            Return 14
        End If
    End Function

    ''' <summary>
    ''' Swaps Entrada and Saida in place; every other value is left as it is.
    ''' </summary>
    Private Sub InverteSentido(ByRef Sentido As TipoRegistroOnline)

        If Sentido = TipoRegistroOnline.Entrada Then
            Sentido = TipoRegistroOnline.Saida
        ElseIf Sentido = TipoRegistroOnline.Saida Then
            Sentido = TipoRegistroOnline.Entrada
        End If

    End Sub
#End Region

End Class
