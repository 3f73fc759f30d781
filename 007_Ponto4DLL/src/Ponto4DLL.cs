/*
 * Declares .NET views of three COM dual interfaces so .NET code can call objects made by a COM
 * server, through either vtable slots or IDispatch. None of this code runs by itself. Each
 * interface is marked ComImport, so the runtime sends every call to the COM object. On the way it
 * converts strings to BSTRs, object to VARIANT, bool to VARIANT_BOOL and DateTime to DATE. Results
 * come back as return values or through ref parameters that the callee may overwrite. Member order
 * in each declaration fixes the vtable slot each call uses, so every interface must list its
 * members exactly as the COM type library does.
 */
namespace Ponto4DLL
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The flags mark the interface as dual and derived from IDispatch. The Guid must equal the
    /// interface ID the COM object answers to, or casting a COM object to this interface throws
    /// InvalidCastException.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("5955BD0B-6CB9-4862-86AF-08A7C5CAB030")]
    [ComImport]
    public interface _clsEQUIPAMENTO
    {
        /// <summary>
        /// In decimal this DispId equals 0x60030012, so it continues the same run of dispatch IDs
        /// as the hex values below. The ref short lets the callee write a new value back into the
        /// caller's variable.
        /// </summary>
        [DispId(1610809362)]
        bool EhModelo([In][Out] ref short xIDColetor);
        [DispId(0x60030013)]
        bool TemRejeitados();
        [DispId(0x60030014)]
        void CancelaImportarColetaOFF();
        /// <summary>
        /// SpecialName and the get_ prefix make this the getter of an indexed Comunicacao property.
        /// C# cannot reach it with property syntax, so callers invoke it as a method that takes a
        /// short index.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000c), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_Comunicacao([In] short Index);
        [DispId(0x60030015)]
        bool Configura();
        [DispId(0x60030016)]
        bool ExisteCatraca();
        [DispId(0x60030017)]
        bool ComunicaOnline();
        [DispId(0x60030018)]
        bool InstalaDriver();
        [DispId(0x60030019)]
        bool FazManutencaoDigitais();
        [DispId(0x6003001a)]
        bool CadastraDigitais();
        [DispId(0x6003001b)]
        bool AgendaComunicacao();
        [DispId(0x6003001c)]
        bool CadastraHorarioLiberacao();
        [DispId(0x6003001d)]
        bool CadastraDistribuicaoHorarios();
        [DispId(0x6003001e)]
        bool CadastraMensagemEspecifica();
        [DispId(0x6003001f)]
        bool EnviaMensagemEspecifica();
        [DispId(0x60030020)]
        bool CadastraMensagemColetiva();
        [DispId(0x60030021)]
        bool CadastraFuncoes();
        [DispId(0x60030022)]
        bool Usa2ListasSirene();
        [DispId(0x60030023)]
        bool IndicaUsaDigitais();
        [DispId(0x60030024)]
        bool EnviaFuncoes();
        [DispId(0x60030025)]
        bool EnviaDados();
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x60030026)]
        string TextoEnviar();
        [DispId(0x60030027)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string TextoEnvioFuncionarios();
        [DispId(0x60030028)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string TextoIP();
        [DispId(0x60030029)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string TextoAviso();
        [DispId(0x6003002a)]
        bool MostraMaster();
        [DispId(0x6003002b)]
        bool MostraNaoUsarDigitais();
        [DispId(0x6003002c)]
        bool MostraRevista();
        [DispId(0x6003002d)]
        bool MostraHabilitarTeclado();
        [DispId(0x6003002e)]
        bool MostraCadastroSenha([In][Out] ref short TamanhoSenha);
        [DispId(0x6003002f)]
        bool MostraCadastroPerifericosPessoa();
        [DispId(0x60030030)]
        bool TemBarrasEspecial();
        [DispId(0x60030031)]
        bool TemVerificacaoStatusBobina();
        [DispId(0x60030032)]
        void InformaModelo([In] short CodModelo);
        [DispId(0x60030033)]
        void InformaVersao([In] short versao);
        [DispId(0x60030034)]
        void InformaComunicacao([In] short Comunicacao);
        /// <summary>
        /// The directory is passed ref as a BStr, so the caller's string variable may hold a
        /// different value after the call returns.
        /// </summary>
        [DispId(0x60030044)]
        void CriaArquivoEquipSai([In][Out][MarshalAs(UnmanagedType.BStr)] ref string xDIRETORIO);
        [DispId(0x60030049)]
        TipoAcaoConfigurar Configurar();
        [DispId(0x6003004a)]
        void InstalarDriver();
        /// <summary>
        /// Optional with a default of "" lets C# callers omit Param; an empty BSTR is then sent
        /// rather than a missing argument.
        /// </summary>
        [DispId(0x6003004b)]
        void Receber([MarshalAs(UnmanagedType.BStr), In, Optional, DefaultParameterValue("")] string Param);
        /// <summary>
        /// Both parameters have defaults, so enviar() with no arguments passes an empty string and
        /// false. The result comes back as a TipoAcaoEnviar value rather than a bool.
        /// </summary>
        [DispId(0x6003004c)]
        TipoAcaoEnviar enviar([MarshalAs(UnmanagedType.BStr), In, Optional, DefaultParameterValue("")] string Param, [In, Optional, DefaultParameterValue(false)] bool EnviarDataHora);
        [DispId(0x6003004d)]
        void EnviarDataHora();
        [DispId(0x6003004e)]
        void EnviarFuncionarios();
        [DispId(0x6003004f)]
        void EnviarHorarios();
        [DispId(0x60030050)]
        void EnviarSirenes();
        [DispId(0x60030051)]
        void EnviarMensagens();
        [DispId(0x60030055)]
        void EnviarFuncoes();
        [DispId(0x60030057)]
        void FazerManutencaoDigitais();
        [DispId(0x60030058)]
        void CadastrarDigitais([In] TipoCadastroDigital tipo, [In] short xID);
        /// <summary>
        /// Five separate flags travel as VARIANT_BOOLs in this fixed order. Swapping arguments at a
        /// call site still compiles but changes which flags are set.
        /// </summary>
        [DispId(0x60030059)]
        void IniciarComunicacaoAgendada([In] bool DataHora, [In] bool lista, [In] bool horarios, [In] bool Acionamentos, [In] bool Coletar);
        /// <summary>
        /// The return is a VARIANT, so the caller may receive any boxed type, or null for an empty
        /// VARIANT, and must check the type before casting.
        /// </summary>
        [DispId(0x6003005c)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object DescobreDigitosTopdata();
        [DispId(0x6003005f)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string SenhaKurumim();
        [DispId(0x60030065)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string RetornaCaminhoKernel();
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x60030066)]
        string RetornaVersaoKernel([In][MarshalAs(UnmanagedType.BStr)] string caminho);
        [DispId(0x60030068)]
        void MostraRejeitados();
        [DispId(0x6003006c)]
        bool PermiteLetrasNIdentificador([In][Out] ref short IDModelo);
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x6003006d)]
        string RetornaDadosEnderecoEtiqueta([In][Out] ref int IDEmp);
        [DispId(0x6003006e)]
        bool EhRep([In] short CodigoModelo);
        [DispId(0x6003006f)]
        void AbreListaFuncionariosEnvioRep([In] short EquipamentoID);
        /// <summary>
        /// Only the bool comes back as a return value; all other data arrives through the eleven
        /// ref parameters. The object parameters arrive as VARIANTs that can hold null or DBNull,
        /// so each must be type-checked before use.
        /// </summary>
        [DispId(0x60030070)]
        bool RetornaDadosListaFuncionariosEnvioRep([In][Out] ref short Id, [In][Out, MarshalAs(UnmanagedType.Struct)] ref object nIdentificador, [In][Out, MarshalAs(UnmanagedType.Struct)] ref object NPis, [In][Out, MarshalAs(UnmanagedType.BStr)] ref string nome, [In][Out, MarshalAs(UnmanagedType.Struct)] ref object DataUltimoEnvio, [In][Out] ref TSituacaoRep Situacao, [In][Out] ref bool NaoDigital, [In][Out] ref bool master, [In][Out, MarshalAs(UnmanagedType.Struct)] ref object n_provisorio, [In][Out, MarshalAs(UnmanagedType.Struct)] ref object provisorio_data_ini, [In][Out, MarshalAs(UnmanagedType.Struct)] ref object provisorio_data_fim);
        [DispId(0x60030071)]
        void FechaListaFuncionariosEnvioRep();
        /// <summary>
        /// pis and DataAlteracaoPortaria go in by value as VARIANTs, while Situacao and
        /// DataUltimoEnvio are ref, so their values after the call come from the callee.
        /// </summary>
        [DispId(0x60030073)]
        bool TestaSituacaoFuncionario([In, MarshalAs(UnmanagedType.Struct)] object pis, [In, MarshalAs(UnmanagedType.Struct)] object DataAlteracaoPortaria, [In] short EquipamentoID, [In][Out] ref TSituacaoRep Situacao, [In][Out, MarshalAs(UnmanagedType.Struct)] ref object DataUltimoEnvio);
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x60030074)]
        string RetornaEmpresasRelacionadas([In] short EquipamentoID);
        [DispId(0x60030075)]
        void LimpaListaPreparadaEnvioRep();
        /// <summary>
        /// Takes the same fields RetornaDadosListaFuncionariosEnvioRep returns, except
        /// DataUltimoEnvio, in the same order and with matching types, but by value. The outcome is
        /// returned as a TRetAdicionaFuncionarioEnvioRep.
        /// </summary>
        [DispId(0x60030076)]
        TRetAdicionaFuncionarioEnvioRep PreparaFuncionarioEnvioRep([In] short funcionarioId, [In, MarshalAs(UnmanagedType.Struct)] object nIdentificador, [In, MarshalAs(UnmanagedType.Struct)] object NPis, [In, MarshalAs(UnmanagedType.BStr)] string nome, [In] TSituacaoRep Situacao, [In] bool NaoDigital, [In] bool master, [In, MarshalAs(UnmanagedType.Struct)] object NProvisorio, [In, MarshalAs(UnmanagedType.Struct)] object nProvisorioDataIni, [In, MarshalAs(UnmanagedType.Struct)] object nProvisorioDataFim);
        [DispId(0x60030077)]
        void InformaEnvioFuncionariosRepOK();
        [DispId(0x6003007a)]
        bool MostraListaEnvioComSituacao([In] short CodigoDoModelo);
        [return: MarshalAs(UnmanagedType.Struct)]
        [DispId(0x6003007c)]
        object VerificaStatusBobina();
        /// <summary>
        /// Data marshals as an OLE DATE, while hora, n_identificador and NSR travel as separate
        /// BSTRs, so the date and the time text are supplied independently.
        /// </summary>
        [DispId(0x6003007e)]
        void InformaDadosTabelaTemporaria([In] DateTime Data, [MarshalAs(UnmanagedType.BStr), In] string hora, [MarshalAs(UnmanagedType.BStr), In] string n_identificador, [In] short equipamento_id, [In] bool saida, [In] short Funcao, [MarshalAs(UnmanagedType.BStr), In] string NSR, [In] short tipo_campo, [In] short fechamento);
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x60030080)]
        string RetornaMarcaModelo([In][Out] ref short Numero);
        [DispId(0x60030081)]
        bool TemEquipsForaPortaria();
        [DispId(0x60030082)]
        bool EhEquipamentoOnline();
        /// <summary>
        /// The properties come after every method, so their accessors take the last vtable slots.
        /// Moving one above a method would shift the slots and make early-bound calls reach the
        /// wrong member.
        /// </summary>
        bool NaoExibirMensagem { get; set; }
        short Id { get; set; }
        string Numero { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        short PortaCOM { get; set; }
        string IP { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        string CaminhoIPDinamico { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        /// <summary>
        /// Modelo, ManterSincronizado and ReportarEventosOnline declare only a getter, so assigning
        /// any of them from C# does not compile.
        /// </summary>
        short Modelo { get; }
        bool SalvarBatidasTabelaTemporaria { get; set; }
        bool ManterSincronizado { get; }
        bool ReportarEventosOnline { get; }
    }

    /// <summary>
    /// Carries the same flags as _clsEQUIPAMENTO; only the Guid differs, and it alone decides which
    /// COM interface a cast resolves to.
    /// </summary>
    [Guid("821C7878-5A46-4E72-B729-81497C65932C")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport]
    public interface _clsFONTE_DADOS
    {
        /// <summary>
        /// equipamento_id and funcionario_id are 32-bit ints here, unlike the short equipment IDs
        /// in _clsEQUIPAMENTO. For example, an ID of 40000 fits here but overflows a short, whose
        /// limit is 32767.
        /// </summary>
        [DispId(0x60030000)]
        int IncluirRegistro([MarshalAs(UnmanagedType.BStr), In] string NSR, [In] DateTime Data, [In, MarshalAs(UnmanagedType.BStr)] string hora, [In] int equipamento_id, [In] int funcionario_id, [In, MarshalAs(UnmanagedType.Struct)] object funcionario_pis, [In] fdTIPO_REGISTRO tipo_registro, [In, MarshalAs(UnmanagedType.BStr)] string motivo, [In] int id_importacao);
        [DispId(0x60030001)]
        void MarcarDesconsiderado([In] int IDArquivoFonte, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string motivo);
        [DispId(0x60030002)]
        void ApagarPossivelDuplicado([In] int IDArquivoFonte, [MarshalAs(UnmanagedType.BStr), In, Out] ref string NSR, [MarshalAs(UnmanagedType.BStr), In, Out] ref string motivo);
        /// <summary>
        /// All three arguments are ref, so the dates may differ after the call. funcionarioId is
        /// Optional with no default value, so a C# caller that leaves it out passes zero.
        /// </summary>
        [DispId(0x60030005)]
        void SelecionarRegistros([In, Out] ref DateTime dataInicio, [In, Out] ref DateTime dataFim, [In, Out, Optional] ref int funcionarioId);
        /// <summary>
        /// Returns a 32-bit int, the same width as the id parameter of ApagarID.
        /// </summary>
        [DispId(0x60030007)]
        int RetornaNovoID();
        [DispId(0x60030008)]
        void LocalizaID([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Id);
        [DispId(0x60030009)]
        bool SalvaDados();
        [DispId(0x6003000a)]
        void ApagarID([In, Out] ref int Id);
    }

    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("0FF39D43-A687-4F9C-94FE-C7CCB16C4988")]
    [ComImport]
    public interface _clsIMP_FUNCIONARIOS
    {
        [DispId(0x60030000)]
        void AtivarMensagens();
        /// <summary>
        /// Both flags are ref VARIANT_BOOLs: the caller's values are sent in, and any value the
        /// callee writes replaces them.
        /// </summary>
        [DispId(0x60030001)]
        void RespostaSobrescrever([In, Out] ref bool sobrescrever, [In, Out] ref bool fazer_todos);
        [DispId(0x60030002)]
        void CancelarImportacao();
        /// <summary>
        /// The file path goes in as a BStr and the result comes back as another BSTR, converted to
        /// a .NET string.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x60030003)]
        string Importar([In, MarshalAs(UnmanagedType.BStr)] string xARQUIVO);
    }
}
