using Microsoft.Office.Interop.Excel;

namespace LinkedListTest2
{
    /// <summary>One row of a sheet: the ID it is ordered by and the cells of that row, which
    /// follow the row when rows are inserted above it.</summary>
    public class Person
    {
        public ulong ID { get; set; }
        public Range IdRange { get; set; }
        public Range NameRange { get; set; }
        public Range LastNameRange { get; set; }
    }
}
