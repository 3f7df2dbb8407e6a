// Stand-in for the string list class of the DorbeVan FTP ActiveX component (not the vendor's code):
// a managed list, so that New DorbeVan.DartStrings works where COM classes cannot be created.
namespace DorbeVan
{
    using System.Collections;
    using System.Collections.Generic;

    public class DartStringList : DartStrings
    {
        private readonly List<string> items = new List<string>();

        public IEnumerator GetEnumerator()
        {
            return this.items.GetEnumerator();
        }

        public string Find(string SubString, ref object StartAfter)
        {
            int start = StartAfter == null ? 0 : System.Convert.ToInt32(StartAfter) + 1;
            int i = this.items.FindIndex(start, s => s.Contains(SubString));
            StartAfter = i;
            return i < 0 ? "" : this.items[i];
        }

        public void Clear()
        {
            this.items.Clear();
        }

        public string Remove(ref object Index)
        {
            int i = System.Convert.ToInt32(Index);
            string s = this.items[i];
            this.items.RemoveAt(i);
            return s;
        }

        public void Add(string Item, int Index)
        {
            this.items.Insert(Index <= 0 || Index > this.items.Count ? this.items.Count : Index, Item);
        }
    }
}
