// Stands in for ADODB.Recordset of the ADO interop assembly (ADODB), which is not served here.
// Only the type name is needed: OrdenaRecordset of clsREGS_OFFLINE returns it and no caller uses it.
namespace ADODB
{
    public interface Recordset
    {
    }
}
