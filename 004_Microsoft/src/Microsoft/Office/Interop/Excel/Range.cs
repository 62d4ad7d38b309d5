/*
 * Declares the part of Excel's Range COM interface that the workbook code calls. Each member is
 * bound by dispatch ID, and TypeIdentifier lets the runtime treat this interface as equivalent to
 * the interop assembly's Range type.
 */
namespace Microsoft.Office.Interop.Excel
{
    using System;
    using System.Security;
    using System.Runtime;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Collections;

    [ComImport()]
    [TypeIdentifier()]
    [Guid("00020846-0000-0000-C000-000000000046")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Range : IEnumerable
    {

        /// <summary>
        /// Dispatch ID 0 makes this indexer the default member, addressing a cell by row and
        /// column.
        /// </summary>
        [IndexerName("_Default")]
        [DispId(0)]
        object this[[In()] [Optional()]  [MarshalAs(UnmanagedType.Struct)] object RowIndex,  [In()] [Optional()]  [MarshalAs(UnmanagedType.Struct)] object ColumnIndex] {
            [DispId(0)]
            [MethodImpl(MethodImplOptions.PreserveSig)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(0)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            [MethodImpl(MethodImplOptions.PreserveSig)]
            set;
        }

        /// <summary>
        /// The whole worksheet row containing this range, so that Insert adds a full row rather
        /// than a single cell.
        /// </summary>
        [DispId(247)]
        Range EntireRow { [MethodImpl(MethodImplOptions.PreserveSig)][DispId(247)][return: MarshalAs(UnmanagedType.Interface)] get;}
        
        /// <summary>
        /// Shift takes an XlDirection value and CopyOrigin an XlInsertFormatOrigin value; on
        /// EntireRow with xlDown it pushes the existing rows down.
        /// </summary>
        [DispId(252)]
        [MethodImpl(MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object Insert([MarshalAs(UnmanagedType.Struct)] [In()] [Optional()] object Shift, [MarshalAs(UnmanagedType.Struct)] [In()] [Optional()] object CopyOrigin);

        /// <summary>
        /// Returns a range moved by RowOffset rows and ColumnOffset columns; the workbook uses (1,
        /// 0) to step down and (-1, 0) to reach the row above.
        /// </summary>
        [DispId(254)]
        [MethodImpl(MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [SpecialName()]
        Range get_Offset([MarshalAs(UnmanagedType.Struct)] [In()] [Optional()] object RowOffset, [MarshalAs(UnmanagedType.Struct)] [In()] [Optional()] object ColumnOffset);

        /// <summary>
        /// Reads as null for an empty cell, which ends the row scan in getItems; numeric cells come
        /// back as double.
        /// </summary>
        [DispId(1388)]
        object Value2 { [DispId(1388)][return: MarshalAs(UnmanagedType.Struct)][MethodImpl(MethodImplOptions.PreserveSig)] get; [param: In()][param: MarshalAs(UnmanagedType.Struct)][MethodImpl(MethodImplOptions.PreserveSig)]
            [DispId(1388)]set; }
    }
}
