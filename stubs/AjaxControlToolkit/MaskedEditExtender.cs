// Stand-in for AjaxControlToolkit's MaskedEditExtender (the toolkit is not served here).
// Server side only: it keeps the mask settings that the pages set and registers no client
// behaviour, so the target text box posts what the user typed.
using System.Collections.Generic;
using System.Web.UI;

namespace AjaxControlToolkit
{
    public enum MaskedEditType { None, Date, Number, Time, DateTime }

    public enum MaskedEditUserDateFormat { None, DayMonthYear, DayYearMonth, MonthDayYear, MonthYearDay, YearDayMonth, YearMonthDay }

    [TargetControlType(typeof(Control))]
    public class MaskedEditExtender : ExtenderControl
    {
        public string Mask { get; set; }
        public MaskedEditType MaskType { get; set; }
        public bool ClearMaskOnLostFocus { get; set; } = true;
        public string CultureName { get; set; }
        public MaskedEditUserDateFormat UserDateFormat { get; set; }

        protected override IEnumerable<ScriptDescriptor> GetScriptDescriptors(Control targetControl)
        {
            return new ScriptDescriptor[0];
        }

        protected override IEnumerable<ScriptReference> GetScriptReferences()
        {
            return new ScriptReference[0];
        }
    }
}
