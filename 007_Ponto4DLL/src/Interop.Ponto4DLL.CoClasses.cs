/*
 * Declares the interfaces that callers construct with new, each marked ComImport, most of them
 * pointing through CoClass at the managed type that new builds. It also declares the event
 * delegates, event interfaces, extra dispatch interfaces and enums that the wrapper classes and
 * callers use. For an interface with CoClass, new clsX() compiles to construction of the named
 * type cast to the interface. Interfaces without CoClass cannot be constructed that way. Enum
 * values travel as integers, so their numbers, not their names, must match what the other side
 * expects.
 */
namespace Ponto4DLL
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    // Coclass interfaces: what the callers create with New. There is no COM here, so each CoClass
    // names the managed class in stubs/Ponto4DLL that stands in for the DLL's class.

    [ComImport, Guid("63D8B2B8-60B7-4C25-B847-28F172C4D91E"), CoClass(typeof(P4Principal))]
    public interface clsP4_PRINCIPAL : _clsP4_PRINCIPAL
    {
    }

    /// <summary>
    /// It also extends the event interface, which declares nothing, so no events are reachable
    /// through a reference of this type.
    /// </summary>
    [ComImport, Guid("E62D6BE9-9A8D-4901-A598-108FEF94F200"), CoClass(typeof(RegsOffline))]
    public interface clsREGS_OFFLINE : _clsREGS_OFFLINE, __clsREGS_OFFLINE_Event
    {
    }

    /// <summary>
    /// Because it extends __clsSOLICITACOES_WEB_Event, a reference of this type exposes the three
    /// events directly.
    /// </summary>
    [ComImport, Guid("967DCA87-7A45-4347-862B-BDCB2F7D279F"), CoClass(typeof(SolicitacoesWeb))]
    public interface clsSOLICITACOES_WEB : _clsSOLICITACOES_WEB, __clsSOLICITACOES_WEB_Event
    {
    }

    [ComImport, Guid("0FF39D43-A687-4F9C-94FE-C7CCB16C4988"), CoClass(typeof(ImpFuncionarios))]
    public interface clsIMP_FUNCIONARIOS : _clsIMP_FUNCIONARIOS, __clsIMP_FUNCIONARIOS_Event
    {
    }

    /// <summary>
    /// Without CoClass, new clsINTEGRACAO() is a compile error; obtain one by constructing
    /// clsINTEGRACAOClass.
    /// </summary>
    [ComImport, Guid("79589562-54B1-4287-8C75-48B2E52B3DFA")]
    public interface clsINTEGRACAO : _clsINTEGRACAO
    {
    }

    [ComImport, Guid("02957A47-596E-4F54-A4E0-83EDB3CECF40"), CoClass(typeof(IntegracaoExterna))]
    public interface clsINTEGRACAO_EXTERNA : _clsINTEGRACAO_EXTERNA
    {
    }

    [ComImport, Guid("14BDB676-D089-437B-BE01-D0970190D1E4")]
    public interface clsIP_RESOLVE : _clsIP_RESOLVE
    {
    }

    /// <summary>
    /// It has no CoClass, so an instance can only come from casting an existing object, never from
    /// new.
    /// </summary>
    [ComImport, Guid("DDFFBF5B-C17B-4BE3-9A8E-874104648F35")]
    public interface clsABONOS_PARCIAIS : _clsABONOS_PARCIAIS
    {
    }

    /// <summary>
    /// new clsEQUIPAMENTO() builds Equipamento.
    /// </summary>
    [ComImport, Guid("5955BD0B-6CB9-4862-86AF-08A7C5CAB030"), CoClass(typeof(Equipamento))]
    public interface clsEQUIPAMENTO : _clsEQUIPAMENTO
    {
    }

    // Event interfaces of the classes that name a source interface (ComSourceInterfaces).

    public delegate void __clsSOLICITACOES_WEB_SolicitaEquipamentoEventHandler(string Dados, int equipamento, int FuncionarioID);
    /// <summary>
    /// Both motive handlers have the same shape of two strings but are separate delegate types. A
    /// method group fits either one, but a delegate instance of one type cannot be assigned to the
    /// other event.
    /// </summary>
    public delegate void __clsSOLICITACOES_WEB_SolicitaMotivoDescarteEventHandler(string dados, string motivo);
    public delegate void __clsSOLICITACOES_WEB_SolicitaMotivoInclusaoEventHandler(string dados, string motivo);

    /// <summary>
    /// ComVisible(false) keeps this managed-only interface out of what COM sees.
    /// clsSOLICITACOES_WEBClass implements its three events as extern events.
    /// </summary>
    [ComVisible(false)]
    public interface __clsSOLICITACOES_WEB_Event
    {
        event __clsSOLICITACOES_WEB_SolicitaEquipamentoEventHandler SolicitaEquipamento;
        event __clsSOLICITACOES_WEB_SolicitaMotivoDescarteEventHandler SolicitaMotivoDescarte;
        event __clsSOLICITACOES_WEB_SolicitaMotivoInclusaoEventHandler SolicitaMotivoInclusao;
    }

    /// <summary>
    /// It declares no events, so listing it on a class adds nothing that callers can subscribe to.
    /// </summary>
    [ComVisible(false)]
    public interface __clsREGS_OFFLINE_Event
    {
    }

    [ComVisible(false)]
    public interface __clsIMP_FUNCIONARIOS_Event
    {
    }

    // Interfaces named by the classes above and lacking a declaration.

    [ComImport, Guid("DDFFBF5B-C17B-4BE3-9A8E-874104648F35"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _clsABONOS_PARCIAIS
    {
        /// <summary>
        /// DadosAbono is an in/out interface pointer, so the callee may hand a different object
        /// back in the caller's variable.
        /// </summary>
        [DispId(0x60030000)]
        void IncluirAbonoParcial([In, Out, MarshalAs(UnmanagedType.Interface)] ref stuABONO_PARCIAL DadosAbono);
        [DispId(0x60030001)]
        void AlterarAbonoParcial([In, Out] ref int AbonoID, [In, Out, MarshalAs(UnmanagedType.Interface)] ref stuABONO_PARCIAL DadosAbono);
        [DispId(0x60030002)]
        void ExcluirAbonoParcial([In, Out] ref int AbonoID);
    }

    /// <summary>
    /// It is empty and not ComImport, so an object passed through it has no members visible from
    /// managed code.
    /// </summary>
    public interface stuABONO_PARCIAL
    {
    }

    /// <summary>
    /// It has no CoClass and no wrapper class, so an instance must be reached by casting a COM
    /// object.
    /// </summary>
    [ComImport, Guid("CFB5AABA-D65B-4A6F-A1CC-621273621266"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _clsBATIDAS
    {
        [DispId(0x60020000)]
        void AtivarNaoMudarHorario([In, Out] ref bool acao);
        [DispId(0x60020001)]
        void AtivarPreencherBatidas([In, Out] ref bool acao);
        [DispId(0x60020002)]
        void AtivarUsoEscala([In, Out] ref bool acao);
        [DispId(0x60020003)]
        void AtivarSomenteAtualizarMemoria([In, Out] ref bool acao);
        [DispId(0x60020004)]
        void InserePeriodo([In, Out] ref DateTime DataInicial, [In, Out] ref DateTime DataFinal, [In, Out] ref int funcionarioId);
        /// <summary>
        /// Apart from Data, funcionarioId and TipoInsercao, every argument is an optional in/out
        /// VARIANT. On a ComImport interface, C# lets callers leave them out, and each omitted one
        /// goes as Type.Missing. TipoInsercao is the only by-value argument.
        /// </summary>
        [DispId(0x60020005)]
        void InsereBatidas([In, Out] ref DateTime Data, [In, Out] ref int funcionarioId, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object entrada1, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object saida1, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object entrada2, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object saida2, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object entrada3, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object saida3, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object Entrada4, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object Saida4, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object Entrada5, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object Saida5, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object ajuste, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object abono2, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object abono3, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object abono4, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object refeicao, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object obs, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object comp, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object AlmLivre, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object neutro, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object nbanco, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipEntrada1, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipSaida1, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipEntrada2, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipSaida2, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipEntrada3, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipSaida3, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipEntrada4, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipSaida4, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipEntrada5, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipSaida5, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object HorarioNum, [In, Optional] BatTipoInsercao TipoInsercao, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object Acrescimo, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object SomarT, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object folga);
        [DispId(0x60020008)]
        void AtualizaFonteDados([In, Out] ref DateTime Data, [In, Out] ref int funcionarioId, [In, Out] ref byte Posicao, [In, Out, MarshalAs(UnmanagedType.Struct)] ref object NovoIDFonte);
        /// <summary>
        /// funcionarioId is a short here, while the other methods take an int, so ids above 32767
        /// cannot be passed to this one.
        /// </summary>
        [DispId(0x60020009)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object InsereBatidaMovida([In, Out] ref DateTime Data, [In, Out] ref short funcionarioId, [In, Out] ref short PosicaoOrigem, [In, Out] ref short PosicaoDestino);
        [DispId(0x6002000a)]
        void LimpaTabelaBatidaMovida();
    }

    // Enums named by the declarations and the callers. Only the members the callers use are named.

    public enum TipoCampoImportacao
    {
        /// <summary>
        /// Value 1 has no name, but any integer can still be cast to the enum and passed.
        /// </summary>
        Inteiro = 0,
        Pis = 2,
    }

    // The order of the request-type list on the requests page (its index is passed).
    public enum TipoSolicitacao
    {
        /// <summary>
        /// Each value equals its list position, so a selected index casts straight to the member;
        /// for example, index 2 gives Justificativas. Inserting an entry into the list means
        /// renumbering these values.
        /// </summary>
        Todos = 0,
        AlteracoesDePonto = 1,
        Justificativas = 2,
    }

    /// <summary>
    /// An empty enum still accepts a cast from any int, and its default value is 0.
    /// </summary>
    public enum TipoCadastroDigital
    {
    }

    public enum TSituacaoRep
    {
        srInclusao = 0,
        srAlteracao = 1,
        srExclusao = 2,
    }

    public enum TRetAdicionaFuncionarioEnvioRep
    {
        adicionado = 0,
        exclusiva = 1,
    }

    public enum TipoAcaoConfigurar
    {
    }

    public enum TipoAcaoEnviar
    {
    }

    public enum BatTipoInsercao
    {
    }

    // Device models (equipamentos.tipo) that the online service drives itself.
    public enum TipoEquipamento
    {
        /// <summary>
        /// The values must equal the stored tipo numbers, because the names exist only in code.
        /// </summary>
        PrismaPrime = 20,
        PrismaPLUS = 21,
    }
}
