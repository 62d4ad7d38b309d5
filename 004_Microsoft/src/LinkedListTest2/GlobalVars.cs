using System.Collections.Generic;

namespace LinkedListTest2
{
    /// <summary>The people of Sheet1 and of Sheet2, in row order.</summary>
    public static class GlobalVars
    {
        public static LinkedList<Person> PersonsLinkedList1 = new LinkedList<Person>();
        public static LinkedList<Person> PersonsLinkedList2 = new LinkedList<Person>();
    }
}
