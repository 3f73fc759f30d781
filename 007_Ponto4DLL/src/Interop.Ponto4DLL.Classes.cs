/*
 * Wraps COM classes for managed callers. Each class is marked ComImport, and its Guid is the
 * CLSID, so constructing one asks COM to create that class; if nothing is registered under it, the
 * constructor throws a COMException. Every member is extern, so a call runs through the runtime's
 * COM interop to the created object and no C# body runs. Each class implements the coclass and
 * underscore interfaces declared alongside it, so callers can hold the object through those
 * interfaces. Strings cross as BSTR and object values as VARIANT, and any ref parameter marked In
 * and Out may be rewritten by the callee.
 */
namespace Ponto4DLL
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ClassInterfaceType.None stops the runtime from generating a class interface, so the object
    /// is reached only through the interfaces listed after the colon. The ComSourceInterfaces
    /// string is a null-separated name list that ends in a double null. Its managed event interface
    /// declares no events, so there is nothing to subscribe to from C#. Creating it through new
    /// clsIMP_FUNCIONARIOS() builds ImpFuncionarios because of the CoClass on that interface, not
    /// this wrapper.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("C14C22A3-80C6-4C0D-A0CF-6BAA08A0283B")]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("Ponto4DLL.__clsIMP_FUNCIONARIOS\0\0")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class clsIMP_FUNCIONARIOSClass : _clsIMP_FUNCIONARIOS, clsIMP_FUNCIONARIOS, __clsIMP_FUNCIONARIOS_Event
    {
        /// <summary>
        /// The DispId is the dispatch identifier that late-bound callers use for this member, so
        /// changing it breaks the match with the COM object's own identifiers.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        public virtual extern void AtivarMensagens();
        
        /// <summary>
        /// Both flags are in/out, so the callee may overwrite them. Read the variables back after
        /// the call instead of assuming they still hold what was passed.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        public virtual extern void RespostaSobrescrever([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool sobrescrever, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool fazer_todos);
        
        /// <summary>
        /// Takes nothing and returns nothing. A failing HRESULT from the COM side surfaces as an
        /// exception from this call, not as a return value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        public virtual extern void CancelarImportacao();
        
        /// <summary>
        /// xARQUIVO goes in as a BSTR and is not written back. The BSTR result is copied into a new
        /// managed string, and a null BSTR arrives as null.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string Importar([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string xARQUIVO);
    }
    
    /// <summary>
    /// It names no ComSourceInterfaces, so it raises no events to managed code. Its interface
    /// clsINTEGRACAO carries no CoClass, so new clsINTEGRACAO() does not compile; construct this
    /// class and cast it to the interface instead.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.GuidAttribute("ED5DB656-38BB-49A6-86A7-7193E1226C1B")]
    public class clsINTEGRACAOClass : _clsINTEGRACAO, clsINTEGRACAO
    {
        /// <summary>
        /// The only member of this class with a result. Nothing in the wrapper caches the string,
        /// so each call crosses to COM again.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809356)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string RetornaConnectionString();
        
        /// <summary>
        /// Neither this nor CarregaConfigs passes any data across the boundary. Whatever they act
        /// on lives inside the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809357)]
        public virtual extern void SalvaConfigs();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809358)]
        public virtual extern void CarregaConfigs();
        
        /// <summary>
        /// Both arguments go by value and are marked In only, so the callee cannot change the
        /// caller's variables. The bool is marshaled as VARIANT_BOOL, as COM interop does by
        /// default.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809359)]
        public virtual extern void TestaIntegracao([System.Runtime.InteropServices.InAttribute()] int funcionarioId, [System.Runtime.InteropServices.InAttribute()] bool Excluir);
    }
    
    /// <summary>
    /// Its interface carries CoClass(IntegracaoExterna), so new clsINTEGRACAO_EXTERNA() builds
    /// IntegracaoExterna rather than this wrapper.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.GuidAttribute("6B16F2EB-6D73-4A2D-9A3A-047ADCDB3D99")]
    public class clsINTEGRACAO_EXTERNAClass : _clsINTEGRACAO_EXTERNA, clsINTEGRACAO_EXTERNA
    {
        /// <summary>
        /// It shares DispId 1610809344 with AtivarMensagens. Dispatch identifiers only need to be
        /// unique within one interface, so the repeat does not collide.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        public virtual extern void TestaIntegracaoExterna();
    }
    
    /// <summary>
    /// clsIP_RESOLVE has no CoClass, so the only way to get an instance here is to construct this
    /// class.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.GuidAttribute("62F24E85-81D1-4CF6-96CF-A9EC13AC3BE7")]
    public class clsIP_RESOLVEClass : _clsIP_RESOLVE, clsIP_RESOLVE
    {
        /// <summary>
        /// strIP is an in/out BSTR, so the callee may replace the caller's string as well as return
        /// its own separate result.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string AddressToName([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string strIP);
        
        /// <summary>
        /// strName is in/out in the same way, so the argument variable can change during the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string NameToAddress([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string strName);
    }
    
    /// <summary>
    /// new clsP4_PRINCIPAL() builds P4Principal through CoClass, not this wrapper. The method
    /// DispIds skip 1610809347 and 1610809350, and the property takes its identifier from a
    /// separate range.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.GuidAttribute("A14AB90F-ACF6-48FF-BF01-5B37653FB2E4")]
    public class clsP4_PRINCIPALClass : _clsP4_PRINCIPAL, clsP4_PRINCIPAL
    {
        /// <summary>
        /// UsaComunicacaoOnline is optional and in/out. The bool result arrives as VARIANT_BOOL, so
        /// the COM true value of -1 becomes true.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        public virtual extern bool Inicializar([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref bool UsaComunicacaoOnline);

        /// <summary>
        /// The wrapper holds no fields of its own, so nothing here enforces calling Inicializar
        /// first or calling this last.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        public virtual extern void Finalizar();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string ImportaBatidasIntegracao();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string ReconectarBancoDeDados();

        /// <summary>
        /// Only MsgDisplay is in/out; the other seven arguments go by value. Funcao is a byte, so
        /// the caller must narrow larger values first. DataHora is converted to an OLE Automation
        /// DATE on the way in.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809351)]
        public virtual extern bool ConsultaAcessoFuncionario([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string nIdentificador, [System.Runtime.InteropServices.InAttribute()] bool saida, [System.Runtime.InteropServices.InAttribute()] bool AcessoMaster, [System.Runtime.InteropServices.InAttribute()] int IDEquipamento, [System.Runtime.InteropServices.InAttribute()] byte Funcao, [System.Runtime.InteropServices.InAttribute()] bool UsouTeclado, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string MsgDisplay, [System.Runtime.InteropServices.InAttribute()] System.DateTime DataHora);

        /// <summary>
        /// All three parameters are in/out, so caminho, PeriodoINI and PeriodoFim may be rewritten.
        /// The string result comes back separately from them.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809352)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string DLLExecutaBackup([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string caminho, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref System.DateTime PeriodoINI, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref System.DateTime PeriodoFim);
        
        /// <summary>
        /// Both accessors marshal the value as BSTR and share DispId 1745027072, as the get and put
        /// of one dispatch property do.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        public virtual extern string CaminhoAplicacao { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
    }
    
    /// <summary>
    /// UsaIntegracao appears as a get_/set_ method pair rather than as a C# property, so callers
    /// invoke the two methods directly. new clsREGS_OFFLINE() builds RegsOffline through CoClass,
    /// not this wrapper.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.GuidAttribute("6AEE4E8D-E9C8-4458-97D7-5B6CC0A766D6")]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("Ponto4DLL.__clsREGS_OFFLINE\0\0")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    public class clsREGS_OFFLINEClass : _clsREGS_OFFLINE, clsREGS_OFFLINE, __clsREGS_OFFLINE_Event
    {
        /// <summary>
        /// SpecialName, together with the DispId 1745027073 shared with set_UsaIntegracao, marks
        /// the pair as the accessors of one dispatch property.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        public virtual extern bool get_UsaIntegracao();

        /// <summary>
        /// The setter takes its value by ref and marks it In and Out, so the caller must pass a
        /// variable and may find it changed after the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        public virtual extern void set_UsaIntegracao([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool p0);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        public virtual extern void CancelarProcesso();

        /// <summary>
        /// With Rejeitado, entries can be read one at a time by index. Which index base applies is
        /// decided by the COM side, not by this wrapper.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809350)]
        public virtual extern int TotalRejeitados();

        /// <summary>
        /// Index is in/out, so the callee may rewrite it. Keep the loop counter in a separate
        /// variable from the one passed here.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809351)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string Rejeitado([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int Index);

        /// <summary>
        /// The VARIANT result arrives as object, and its runtime type is whatever the COM side
        /// stored. The lista parameter of SalvarRejeitados uses the same VARIANT marshaling.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809352)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object ListarRejeitados();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809353)]
        public virtual extern void LimparRegistros();

        /// <summary>
        /// Every parameter except fechamento is in/out, so the caller's Data, hora, Cracha and the
        /// rest can change. EquipamentoID is a short, so ids above 32767 cannot be passed. NSR and
        /// cTipoCampo are optional, and fechamento is -1 when omitted.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809354)]
        public virtual extern void IncluirRegistro([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref System.DateTime Data, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string hora, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Cracha, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short EquipamentoID, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool saida, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string FuncaoCodigo, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string NSR, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref TipoCampoImportacao cTipoCampo, [System.Runtime.InteropServices.InAttribute()] short fechamento = -1);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809355)]
        public virtual extern void SalvarTemporariamente();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809356)]
        public virtual extern void LerArquivoBatidasTemporarias();

        /// <summary>
        /// ImportaViaOnline is an optional in/out flag, and the method returns nothing.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809357)]
        public virtual extern void ImportaBatidas([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref bool ImportaViaOnline);

        /// <summary>
        /// Data is a string here, while IncluirRegistro takes a DateTime, so callers format the
        /// date themselves. All five arguments are in/out.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809358)]
        public virtual extern void IncluiRejeitado([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Data, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string hora, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Cracha, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short EquipamentoID, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string motivo);

        /// <summary>
        /// It takes the fields of IncluiRejeitado plus an in/out int Id. EquipamentoID stays a
        /// short.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809359)]
        public virtual extern void EditarRejeitado([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Data, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string hora, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Cracha, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short EquipamentoID, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string motivo, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int Id);

        /// <summary>
        /// SuprimirMensagens is required. If arquivo is omitted it arrives as null, and if lista is
        /// omitted it goes as Type.Missing because it is an optional object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809360)]
        public virtual extern void SalvarRejeitados([System.Runtime.InteropServices.InAttribute()] bool SuprimirMensagens, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string arquivo, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object lista);

        /// <summary>
        /// Both arguments are in/out. EscalaID is a short, which limits ids to -32768 through
        /// 32767.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809363)]
        public virtual extern short Retorna_ciclo_escala([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref System.DateTime Data, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short EscalaID);

        /// <summary>
        /// The Recordset comes back as an interface pointer, so it is a COM object. Its lifetime
        /// follows reference counting unless Marshal.ReleaseComObject releases it early.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809364)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ADODB.Recordset OrdenaRecordset();
    }
    
    /// <summary>
    /// This is the only class whose managed event interface declares events, so handlers can be
    /// attached to it directly. new clsSOLICITACOES_WEB() builds SolicitacoesWeb through CoClass
    /// rather than this wrapper.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.GuidAttribute("5C0F73BE-2D09-40B7-B765-AC49B3EE11F0")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("Ponto4DLL.__clsSOLICITACOES_WEB\0\0")]
    public class clsSOLICITACOES_WEBClass : _clsSOLICITACOES_WEB, clsSOLICITACOES_WEB, __clsSOLICITACOES_WEB_Event
    {
        /// <summary>
        /// Id is a short here, while Descartar, MarcaVisto and AdicionaSolicitacaoParaAceitar take
        /// an int id.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        public virtual extern void InformaUsuario([System.Runtime.InteropServices.InAttribute()] short Id, [System.Runtime.InteropServices.InAttribute()] bool web);

        /// <summary>
        /// xLINHA is in/out. dtRELATORIO is an optional in/out IDispatch; because of
        /// IDispatchConstant, an omitted value goes as an empty dispatch reference, not as
        /// Type.Missing. The result is a VARIANT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object RetornaCorBatidas([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short xLINHA, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] [System.Runtime.CompilerServices.IDispatchConstantAttribute()] ref object dtRELATORIO);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        public virtual extern void InformaEstrutura([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string cod_estrutura);

        /// <summary>
        /// This and colunas return shorts, so the counts they report cannot exceed 32767.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        public virtual extern short linhas();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        public virtual extern short colunas();

        /// <summary>
        /// It takes a short index and returns a BSTR name, while RetornaColuna goes from a name to
        /// a short.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809350)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string NomeColuna([System.Runtime.InteropServices.InAttribute()] short Index);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809351)]
        public virtual extern short RetornaColuna([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string nome);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809352)]
        public virtual extern int CorLinha([System.Runtime.InteropServices.InAttribute()] short linha);

        /// <summary>
        /// coluna is a VARIANT, so a number or a string can be passed and the COM side decides how
        /// to read it. The result is also a VARIANT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809353)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object TextoMatriz([System.Runtime.InteropServices.InAttribute()] short linha, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object coluna);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809354)]
        public virtual extern bool FimAceite();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809355)]
        public virtual extern void InformaMotivo([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string m);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809356)]
        public virtual extern void InformaEquipamento([System.Runtime.InteropServices.InAttribute()] int e);

        /// <summary>
        /// tipo passes a TipoSolicitacao as its integer value. Registros is optional, and because
        /// it is a short with no default, an omitted value arrives as 0. Both dates are converted
        /// to OLE Automation DATE.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809357)]
        public virtual extern void CarregaDados([System.Runtime.InteropServices.InAttribute()] System.DateTime DataIni, [System.Runtime.InteropServices.InAttribute()] System.DateTime dataFim, [System.Runtime.InteropServices.InAttribute()] short empresaId, [System.Runtime.InteropServices.InAttribute()] short DepartamentoID, [System.Runtime.InteropServices.InAttribute()] short FuncaoID, [System.Runtime.InteropServices.InAttribute()] short Filtro1ID, [System.Runtime.InteropServices.InAttribute()] short Filtro2ID, [System.Runtime.InteropServices.InAttribute()] TipoSolicitacao tipo, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] short Registros);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809358)]
        public virtual extern void LimpaVariaveis();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809359)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string MensagemErroAceite();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809360)]
        public virtual extern void AdicionaSolicitacaoParaAceitar([System.Runtime.InteropServices.InAttribute()] int Id);

        /// <summary>
        /// The bool result arrives as VARIANT_BOOL and carries no error text of its own.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809361)]
        public virtual extern bool Aceitar();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809362)]
        public virtual extern void Descartar([System.Runtime.InteropServices.InAttribute()] int Id);

        /// <summary>
        /// Both arguments go by value, so nothing is written back to the caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809363)]
        public virtual extern void MarcaVisto([System.Runtime.InteropServices.InAttribute()] int Id, [System.Runtime.InteropServices.InAttribute()] bool Visto);
        
        /// <summary>
        /// The event accessors are extern like the methods. The delegate types fix the argument
        /// lists that handlers receive.
        /// </summary>
        public virtual extern event __clsSOLICITACOES_WEB_SolicitaEquipamentoEventHandler SolicitaEquipamento;
        
        public virtual extern event __clsSOLICITACOES_WEB_SolicitaMotivoDescarteEventHandler SolicitaMotivoDescarte;
        
        public virtual extern event __clsSOLICITACOES_WEB_SolicitaMotivoInclusaoEventHandler SolicitaMotivoInclusao;
    }
    
    /// <summary>
    /// Enum values cross to COM as integers, so renumbering a member changes what the COM side
    /// receives even though the name stays the same.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("899840B9-FE81-4BBB-9F58-3E262FEAB9DA")]
    public enum fdTIPO_REGISTRO
    {
        
        /// <summary>
        /// 0 is also the default value, so an uninitialised field or variable of this type reads as
        /// fdtOriginal.
        /// </summary>
        fdtOriginal = 0,
        
        fdtIncluidoManual = 1,
        
        fdtPreAssinalado = 2,
        
        fdtDesconsiderado = 3,
    }
}
