/*
 * Declares the workbook AfterSave callback type; Success reports whether the save completed.
 */
namespace Microsoft.Office.Interop.Excel
{
    using System.Runtime.InteropServices;

    [TypeIdentifier("00020813-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Excel.WorkbookEvents_AfterSaveEventHandler")]
    public delegate void WorkbookEvents_AfterSaveEventHandler([In()] bool Success);
}
