/*
 * Declares a managed wrapper for a COM component that handles "batidas" records. Code creates the
 * component through the clsBATIDAS interface, and every call is forwarded to the COM object the
 * runtime creates. The managed class keeps no state of its own. Most parameters are passed by ref
 * and marshaled in both directions, so the component can overwrite the caller's variables.
 */
namespace Ponto4DLL
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.Expando;

    /// <summary>
    /// Because of the CoClass attribute, C# code can write new clsBATIDAS(), and the compiler
    /// builds a clsBATIDASClass instead. The interface adds no members; all of them come from
    /// _clsBATIDAS.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate), CoClass(typeof(clsBATIDASClass)), Guid("D18F28B3-1B6E-4C25-93AE-3022CD22E086")]
    public interface clsBATIDAS : _clsBATIDAS
    {
    }

    /// <summary>
    /// ComImport makes the runtime create the real object through the COM class with this GUID.
    /// ClassInterfaceType.None means no class interface is generated, so callers reach the methods
    /// only through the interfaces listed.
    /// </summary>
    [ComImport, ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("C70E59F9-E653-4A4F-B889-8AD20D6328E1")]
    public class clsBATIDASClass : _clsBATIDAS, clsBATIDAS
    {
        /// <summary>
        /// Each Ativar method passes a single bool by ref, so the caller's variable may come back
        /// changed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60020000)]
        public virtual extern void AtivarNaoMudarHorario([In, Out] ref bool acao);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60020001)]
        public virtual extern void AtivarPreencherBatidas([In, Out] ref bool acao);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60020002)]
        public virtual extern void AtivarUsoEscala([In, Out] ref bool acao);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60020003)]
        public virtual extern void AtivarSomenteAtualizarMemoria([In, Out] ref bool acao);
        /// <summary>
        /// Both dates and the id are passed by reference, as in the other methods, even though they
        /// look like inputs only.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60020004)]
        public virtual extern void InserePeriodo([In, Out] ref DateTime DataInicial, [In, Out] ref DateTime DataFinal, [In, Out] ref int funcionarioId);
        /// <summary>
        /// Every parameter after funcionarioId, except TipoInsercao, is an optional object
        /// marshaled as a VARIANT. A C# caller can leave any of them out, and the compiler then
        /// passes Type.Missing for it. TipoInsercao alone is passed by value and in one direction
        /// only.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60020005)]
        public virtual extern void InsereBatidas([In, Out] ref DateTime Data, [In, Out] ref int funcionarioId, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object entrada1, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object saida1, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object entrada2, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object saida2, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object entrada3, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object saida3, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object Entrada4, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object Saida4, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object Entrada5, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object Saida5, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object ajuste, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object abono2, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object abono3, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object abono4, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object refeicao, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object obs, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object comp, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object AlmLivre, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object neutro, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object nbanco, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipEntrada1, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipSaida1, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipEntrada2, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipSaida2, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipEntrada3, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipSaida3, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipEntrada4, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipSaida4, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipEntrada5, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object EquipSaida5, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object HorarioNum, [In, Optional] BatTipoInsercao TipoInsercao, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object Acrescimo, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object SomarT, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object folga);
        /// <summary>
        /// Posicao travels as a single byte, so it holds only 0 to 255. NovoIDFonte is a VARIANT
        /// that must always be supplied.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60020008)]
        public virtual extern void AtualizaFonteDados([In, Out] ref DateTime Data, [In, Out] ref int funcionarioId, [In, Out] ref byte Posicao, [In, Out, MarshalAs(UnmanagedType.Struct)] ref object NovoIDFonte);
        /// <summary>
        /// The result comes back as a VARIANT, seen here as object. funcionarioId is a short here,
        /// not an int as in the other methods, so an id above 32767 cannot be passed to this call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60020009)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object InsereBatidaMovida([In, Out] ref DateTime Data, [In, Out] ref short funcionarioId, [In, Out] ref short PosicaoOrigem, [In, Out] ref short PosicaoDestino);
        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6002000a)]
        public virtual extern void LimpaTabelaBatidaMovida();
    }
}
