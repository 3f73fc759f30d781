/*
 * Declares managed views of COM types so .NET code can call a native component. The interfaces
 * cover startup and shutdown, offline punch import with rejected records, web request approval,
 * integration settings and address resolution, and one creatable class handles partial allowances.
 * Each type is bound to its COM counterpart by its Guid. Each member is bound by its DispId and by
 * its position in the declaration, so the runtime can route calls through either the vtable or
 * IDispatch. Strings cross as BSTR and DateTime values as COM DATE. In/out ref parameters are
 * copied back after the call, so callers see any value the component writes.
 */
namespace Ponto4DLL
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// A dual, dispatchable, non-extensible interface matched to the COM type by this Guid. Vtable
    /// calls depend on declaration order, so members must stay in the same order as the COM
    /// definition. Late-bound callers depend on the DispIds, so those must not change either.
    /// </summary>
    [ComImport, Guid("63D8B2B8-60B7-4C25-B847-28F172C4D91E"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _clsP4_PRINCIPAL
    {
        /// <summary>
        /// A runtime-implemented member: the CLR supplies the body by forwarding the call to the
        /// COM object, so no managed code runs here. UsaComunicacaoOnline is by reference and
        /// marked optional, so the component gets a pointer it may write back through.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030001)]
        bool Inicializar([In, Out, Optional] ref bool UsaComunicacaoOnline);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030002)]
        void Finalizar();
        /// <summary>
        /// Takes no arguments and reports its outcome only through the returned BSTR, as
        /// ReconectarBancoDeDados below also does.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030004)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ImportaBatidasIntegracao();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030005)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ReconectarBancoDeDados();
        /// <summary>
        /// Every argument is input only except MsgDisplay, which the component may overwrite and
        /// the caller reads after the call. The bool result is returned separately from that text,
        /// and DataHora crosses as a COM DATE.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030007)]
        bool ConsultaAcessoFuncionario([In, MarshalAs(UnmanagedType.BStr)] string nIdentificador, [In] bool saida, [In] bool AcessoMaster, [In] int IDEquipamento, [In] byte Funcao, [In] bool UsouTeclado, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string MsgDisplay, [In] DateTime DataHora);
        /// <summary>
        /// The path and both period bounds are in/out, so the component may change them and the
        /// caller sees the changed values. The result comes back as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030008)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string DLLExecutaBackup([In, Out, MarshalAs(UnmanagedType.BStr)] ref string caminho, [In, Out] ref DateTime PeriodoINI, [In, Out] ref DateTime PeriodoFim);
        /// <summary>
        /// A property whose get and set accessors share one DispId. The value crosses as a BSTR in
        /// both directions.
        /// </summary>
        [DispId(0x68030000)]
        string CaminhoAplicacao { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
    }

    /// <summary>
    /// Follows the same binding rules as the other hidden dual interfaces: the Guid and the member
    /// order must match the COM definition.
    /// </summary>
    [ComImport, Guid("E62D6BE9-9A8D-4901-A598-108FEF94F200"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _clsREGS_OFFLINE
    {
        /// <summary>
        /// The getter and setter of UsaIntegracao are declared as separate SpecialName methods
        /// sharing one DispId. Late-bound callers tell them apart by property-get versus
        /// property-put invocation. The getter must stay before the setter to keep the vtable slots
        /// aligned.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030001)]
        bool get_UsaIntegracao();
        /// <summary>
        /// The setter takes its value by reference, so callers need a bool variable rather than a
        /// literal.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030001)]
        void set_UsaIntegracao([In, Out] ref bool p0);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030002)]
        void CancelarProcesso();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030006)]
        int TotalRejeitados();
        /// <summary>
        /// Takes its index by reference and returns one rejected entry as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030007)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string Rejeitado([In, Out] ref int Index);
        /// <summary>
        /// An object return marshaled as UnmanagedType.Struct means the component hands back a
        /// VARIANT, which the runtime converts to whatever managed object it holds.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030008)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object ListarRejeitados();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030009)]
        void LimparRegistros();
        /// <summary>
        /// All parameters except fechamento are in/out references. NSR and cTipoCampo are optional
        /// in the COM signature, and fechamento defaults to -1 when a C# caller omits it. Data
        /// crosses as a DATE, while hora is a separate string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000a)]
        void IncluirRegistro([In, Out] ref DateTime Data, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string hora, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string Cracha, [In, Out] ref short EquipamentoID, [In, Out] ref bool saida, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string FuncaoCodigo, [In, Out, MarshalAs(UnmanagedType.BStr), Optional] ref string NSR, [In, Out, Optional] ref TipoCampoImportacao cTipoCampo, [In] short fechamento = -1);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000b)]
        void SalvarTemporariamente();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000c)]
        void LerArquivoBatidasTemporarias();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000d)]
        void ImportaBatidas([In, Out, Optional] ref bool ImportaViaOnline);
        /// <summary>
        /// Passes the date as a string, unlike IncluirRegistro, which takes a DateTime.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000e)]
        void IncluiRejeitado([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Data, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string hora, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string Cracha, [In, Out] ref short EquipamentoID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string motivo);
        /// <summary>
        /// Takes the same fields as IncluiRejeitado plus Id, all by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000f)]
        void EditarRejeitado([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Data, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string hora, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string Cracha, [In, Out] ref short EquipamentoID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string motivo, [In, Out] ref int Id);
        /// <summary>
        /// SuprimirMensagens is a required input. arquivo and lista are optional, and lista travels
        /// as a VARIANT, so any value the runtime can convert to a VARIANT can be passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030010)]
        void SalvarRejeitados([In] bool SuprimirMensagens, [In, Optional, MarshalAs(UnmanagedType.BStr)] string arquivo, [In, Optional, MarshalAs(UnmanagedType.Struct)] object lista);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030013)]
        short Retorna_ciclo_escala([In, Out] ref DateTime Data, [In, Out] ref short EscalaID);
        /// <summary>
        /// Returns an ADODB Recordset interface pointer, which the runtime wraps in the ADODB
        /// interop type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030014)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ADODB.Recordset OrdenaRecordset();
    }

    /// <summary>
    /// A hidden dual interface matched by Guid. Its members must keep this order and these DispIds
    /// for both vtable and late-bound calls to reach them.
    /// </summary>
    [ComImport, Guid("967DCA87-7A45-4347-862B-BDCB2F7D279F"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _clsSOLICITACOES_WEB
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030001)]
        void InformaUsuario([In] short Id, [In] bool web);
        /// <summary>
        /// dtRELATORIO is an optional IDispatch reference. Because of IDispatchConstant, omitting
        /// it passes a dispatch wrapper holding null. The result is a VARIANT converted to a
        /// managed object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030002)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object RetornaCorBatidas([In, Out] ref short xLINHA, [In, Out, IDispatchConstant, MarshalAs(UnmanagedType.IDispatch), Optional] ref object dtRELATORIO);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030003)]
        void InformaEstrutura([In, MarshalAs(UnmanagedType.BStr)] string cod_estrutura);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030004)]
        short linhas();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030005)]
        short colunas();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030006)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string NomeColuna([In] short Index);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030007)]
        short RetornaColuna([In, MarshalAs(UnmanagedType.BStr)] string nome);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030008)]
        int CorLinha([In] short linha);
        /// <summary>
        /// Takes the column as a VARIANT and returns one as well. The row index is a 16-bit short,
        /// the same width that linhas and colunas return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030009)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object TextoMatriz([In] short linha, [In, MarshalAs(UnmanagedType.Struct)] object coluna);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000a)]
        bool FimAceite();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000b)]
        void InformaMotivo([In, MarshalAs(UnmanagedType.BStr)] string m);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000c)]
        void InformaEquipamento([In] int e);
        /// <summary>
        /// All inputs are passed by value. The two dates cross as COM DATE values, tipo crosses as
        /// the TipoSolicitacao enum, and Registros is optional.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000d)]
        void CarregaDados([In] DateTime DataIni, [In] DateTime dataFim, [In] short empresaId, [In] short DepartamentoID, [In] short FuncaoID, [In] short Filtro1ID, [In] short Filtro2ID, [In] TipoSolicitacao tipo, [In, Optional] short Registros);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000e)]
        void LimpaVariaveis();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000f)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string MensagemErroAceite();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030010)]
        void AdicionaSolicitacaoParaAceitar([In] int Id);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030011)]
        bool Aceitar();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030012)]
        void Descartar([In] int Id);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030013)]
        void MarcaVisto([In] int Id, [In] bool Visto);
    }

    /// <summary>
    /// A dual interface bound by Guid. Its first DispId is 0x6003000c, and both the Guid and the
    /// DispIds must match the COM definition for calls to reach the right member.
    /// </summary>
    [ComImport, Guid("79589562-54B1-4287-8C75-48B2E52B3DFA"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _clsINTEGRACAO
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000c)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string RetornaConnectionString();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000d)]
        void SalvaConfigs();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000e)]
        void CarregaConfigs();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000f)]
        void TestaIntegracao([In] int funcionarioId, [In] bool Excluir);
    }

    /// <summary>
    /// A single-member hidden dual interface bound by Guid. Its one method takes no arguments and
    /// returns nothing.
    /// </summary>
    [ComImport, Guid("02957A47-596E-4F54-A4E0-83EDB3CECF40"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _clsINTEGRACAO_EXTERNA
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030000)]
        void TestaIntegracaoExterna();
    }

    /// <summary>
    /// A creatable COM class: FCanCreate lets code instantiate it with new, which makes the runtime
    /// create the COM object. ClassInterface None means no class interface is exposed, so callers
    /// reach the object through the implemented interfaces.
    /// </summary>
    [ComImport, Guid("EC363259-FF76-42A3-99B8-9E9F0DC0FE75"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class clsABONOS_PARCIAISClass : _clsABONOS_PARCIAIS, clsABONOS_PARCIAIS
    {
        /// <summary>
        /// The methods are virtual extern and runtime-implemented, so each call is forwarded to the
        /// underlying COM object. DadosAbono is passed by reference as an interface pointer, and
        /// AbonoID is by reference in the other two methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030000)]
        public virtual extern void IncluirAbonoParcial([In, Out, MarshalAs(UnmanagedType.Interface)] ref stuABONO_PARCIAL DadosAbono);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030001)]
        public virtual extern void AlterarAbonoParcial([In, Out] ref int AbonoID, [In, Out, MarshalAs(UnmanagedType.Interface)] ref stuABONO_PARCIAL DadosAbono);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030002)]
        public virtual extern void ExcluirAbonoParcial([In, Out] ref int AbonoID);
    }

    /// <summary>
    /// A hidden dual interface bound by Guid. Member order and DispIds must match the COM
    /// definition.
    /// </summary>
    [ComImport, Guid("14BDB676-D089-437B-BE01-D0970190D1E4"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _clsIP_RESOLVE
    {
        /// <summary>
        /// Both methods take their input by reference as a BSTR and return the result as a separate
        /// BSTR, so the call may also change the caller's input variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030004)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string AddressToName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strIP);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030005)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string NameToAddress([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strName);
    }
}
