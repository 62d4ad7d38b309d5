/*
 * Mirrors the rows of Sheet1 into Sheet2 each time the workbook is saved, keeping Sheet2 ordered
 * by ID. At startup both sheets are read from row 2 down into two global linked lists of Person,
 * each node holding its row's ID and the live cell ranges for columns A to C. After a save,
 * insertItems walks list 1 and, for each person, finds the first list 2 node whose ID is not
 * smaller. An equal ID overwrites that row, a larger one gets a new row inserted above it, and if
 * there is none a row is appended after the last. Sheet edits and list edits are made together, so
 * later searches stay in step with the sheet.
 */
using System;
using Microsoft.VisualBasic;
using Excel = Microsoft.Office.Interop.Excel;
using System.Collections.Generic;
using System.Windows.Forms;
using Microsoft.Office.Interop.Excel;
using Microsoft.Office.Tools.Excel;
using Action = System.Action;

namespace LinkedListTest2
{
    public sealed partial class ThisWorkbook
    {
        /// <summary>
        /// Both sheets must be loaded before the first save, because insertItems reads only the
        /// in-memory lists and not the sheets.
        /// </summary>
        private void ThisWorkbook_Startup()
        {
            getItems(1);
            getItems(2);
        }

        /// <summary>
        /// Success is ignored, so the merge runs after every save attempt.
        /// </summary>
        private void ThisWorkbook_AfterSave(bool Success)
        {
            insertItems();
        }

        /// <summary>
        /// Only 1 and 2 select a sheet; any other value adds nothing.
        /// </summary>
        private void getItems(byte sheet)
        {
            if (sheet== 1)
            {
                Range idRange = Globals.Sheet1.Range["A2"];
                Range nameRange = Globals.Sheet1.Range["B2"];
                Range lastNameRange = Globals.Sheet1.Range["C2"];
                // The scan stops at the first empty ID cell, so a blank in column A hides every
                // row below it, while empty name cells are accepted.
                while (idRange.Value2 != null)
                {
                    LinkedListNode<Person> node=new LinkedListNode<Person>(new Person());
                    // Value2 gives a double for a numeric cell, so 42 becomes 42UL; text that is
                    // not a number throws FormatException and a negative ID throws
                    // OverflowException.
                    node.Value.ID = Convert.ToUInt64(idRange.Value2);
                    // The ranges are kept rather than the values, so later reads and writes go
                    // straight to this row's cells.
                    node.Value.IdRange=idRange;
                    node.Value.NameRange=nameRange;
                    node.Value.LastNameRange=lastNameRange;
                    GlobalVars.PersonsLinkedList1.AddLast(node);
                    idRange = idRange.get_Offset(1, 0);
                    nameRange = nameRange.get_Offset(1, 0);
                    lastNameRange = lastNameRange.get_Offset(1, 0);
                }
            }
            else if (sheet == 2)
            {
                // Same scan as for sheet 1, filling the second list, which insertItems writes
                // into.
                Range idRange = Globals.Sheet2.Range["A2"];
                Range nameRange = Globals.Sheet2.Range["B2"];
                Range lastNameRange = Globals.Sheet2.Range["C2"];
                while (idRange.Value2 != null)
                {
                    LinkedListNode<Person> node = new LinkedListNode<Person>(new Person());
                    node.Value.ID = Convert.ToUInt64(idRange.Value2);
                    node.Value.IdRange = idRange;
                    node.Value.NameRange = nameRange;
                    node.Value.LastNameRange = lastNameRange;
                    GlobalVars.PersonsLinkedList2.AddLast(node);
                    idRange = idRange.get_Offset(1, 0);
                    nameRange = nameRange.get_Offset(1, 0);
                    lastNameRange = lastNameRange.get_Offset(1, 0);
                }
            }
        }

        private void insertItems()
        {
            // Each person in list 1 searches from the head of list 2, so the work grows with the
            // product of the two list lengths.
            LinkedListNode<Person> node1 = GlobalVars.PersonsLinkedList1.First;
            while (node1 != null)
            {
                LinkedListNode<Person> node = GlobalVars.PersonsLinkedList2.First;
                Person person1 = node1.Value;
                // An empty sheet 2 gets its first data row as a node with person1's ID, which the
                // update below fills.
                if (node == null)
                    node = GlobalVars.PersonsLinkedList2.AddFirst(new Person { ID = person1.ID, IdRange = Globals.Sheet2.Range["A2"], NameRange = Globals.Sheet2.Range["B2"], LastNameRange = Globals.Sheet2.Range["C2"] });
                Person person2 = node.Value;
                // An ID smaller than the head's means person1 belongs at the top; for example, 2
                // against a first ID of 5.
                if (person1.ID < person2.ID)
                    addBefore(person1, node);
                else if (person1.ID == person2.ID)
                    Update(person1, node);
                else if(person1.ID > person2.ID)
                {
                    // Walks forward to the first node whose ID is not below person1's. With sheet
                    // 2 IDs 3 and 7, person1 ID 5 stops at 7 and is inserted above it, while ID 9
                    // runs past the end.
                    do
                    {
                        node = node.Next;
                        if (node == null) { person2 = null; break; }
                        person2 = node.Value;
                    } while (person1.ID>person2.ID);
                    // Every ID in list 2 is smaller, so the new row goes after the last one.
                    if (person2 == null)
                    {
                        node= GlobalVars.PersonsLinkedList2.Last;
                        addAfter(person1, node);
                    }
                    else if (person1.ID == person2.ID)
                        Update(person1, node);
                    else if(person1.ID<person2.ID)
                        addBefore(person1, node);
                }
                node1 = node1.Next;
            }
        }

        /// <summary>
        /// Inserting a row at node's position pushes node's row down. The method relies on node's
        /// ranges moving with their cells, so an offset of -1 then names the new blank row.
        /// </summary>
        private void addBefore(Person Person1, LinkedListNode<Person> node)
        {
            node.Value.IdRange.EntireRow.Insert(XlDirection.xlDown, XlInsertFormatOrigin.xlFormatFromRightOrBelow);
            Person person = new Person();
            person.ID = Person1.ID;
            person.IdRange = node.Value.IdRange.get_Offset(-1, 0);
            person.NameRange = node.Value.NameRange.get_Offset(-1, 0);
            person.LastNameRange = node.Value.LastNameRange.get_Offset(-1, 0);
            // The node carries person1's ID, so list 2 stays sorted and matches the sheet order
            // for the next search.
            GlobalVars.PersonsLinkedList2.AddBefore(node, person);
            // Copies the three cell values from the Sheet1 row into the new Sheet2 row.
            person.IdRange.Value2 = Person1.IdRange.Value2;
            person.NameRange.Value2 = Person1.NameRange.Value2;
            person.LastNameRange.Value2 = Person1.LastNameRange.Value2;
        }

        /// <summary>
        /// Inserts the new row directly below node's row; it is called with the last node, when
        /// person1's ID is larger than every ID in list 2.
        /// </summary>
        private void addAfter(Person Person1, LinkedListNode<Person> node)
        {
            node.Value.IdRange.get_Offset(1, 0).EntireRow.Insert(XlDirection.xlDown, XlInsertFormatOrigin.xlFormatFromRightOrBelow);
            Person person = new Person();
            person.ID = Person1.ID;
            person.IdRange = node.Value.IdRange.get_Offset(1, 0);
            person.NameRange = node.Value.NameRange.get_Offset(1, 0);
            person.LastNameRange = node.Value.LastNameRange.get_Offset(1, 0);
            GlobalVars.PersonsLinkedList2.AddAfter(node, person);
            person.IdRange.Value2 = Person1.IdRange.Value2;
            person.NameRange.Value2 = Person1.NameRange.Value2;
            person.LastNameRange.Value2 = Person1.LastNameRange.Value2;
        }

        /// <summary>
        /// Overwrites the matching Sheet2 row in place with person1's three cell values. Every call
        /// comes with equal IDs, so the ID assignment leaves the key unchanged.
        /// </summary>
        private void Update(Person Person1, LinkedListNode<Person> node)
        {
            node.Value.ID=Person1.ID;
            node.Value.IdRange.Value2 = Person1.IdRange.Value2;
            node.Value.NameRange.Value2 = Person1.NameRange.Value2;
            node.Value.LastNameRange.Value2 = Person1.LastNameRange.Value2;
        }

        private void ThisWorkbook_Shutdown()
        {
        }

        #region VSTO Designer generated code

        /// <summary>
        /// The designer's wiring, run by the runtime before initialization. The embedded AfterSave
        /// delegate is handed on to the host's event through its Invoke method.
        /// </summary>
        private void InternalStartup()
        {
            this.Startup += new System.EventHandler(ThisWorkbook_StartupEvent);
            this.Shutdown += new System.EventHandler(ThisWorkbook_ShutdownEvent);
            this.AfterSave += new Excel.WorkbookEvents_AfterSaveEventHandler(ThisWorkbook_AfterSave).Invoke;
        }

        #endregion

        /// <summary>
        /// DebuggerStepThrough makes the debugger step over these adapters and into the handlers
        /// they call.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough]
        private void ThisWorkbook_ShutdownEvent(object sender, System.EventArgs e)
        {
            this.ThisWorkbook_Shutdown();
        }

        [System.Diagnostics.DebuggerStepThrough]
        private void ThisWorkbook_StartupEvent(object sender, System.EventArgs e)
        {
            this.ThisWorkbook_Startup();
        }
    }
}
