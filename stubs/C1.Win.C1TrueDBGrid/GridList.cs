// Part of the stand-in for the ComponentOne True DBGrid: the list the hosted DataGridView is bound to. It hands on the data
// source's list as it is, except for two things Mono's binding does with a DataView that the grid's screens do not expect:
// - the row being typed into the grid's new row is handed on wrapped (not as the DataRowView), so that Mono's
//   CurrencyManager, which ends the current item's edit whenever the cursor moves or a cell is refused, cannot write it to
//   the table before the grid commits it (BeforeUpdate first);
// - Mono's DataView reports a new row twice (ItemAdded at AddNew and again at EndEdit), and Mono's DataGridView adds a
//   row for each: the second is handed on as a change of the row.
using System;
using System.Collections;
using System.ComponentModel;

namespace C1.Win.C1TrueDBGrid
{
    internal sealed class GridList : IBindingList, ITypedList
    {
        readonly IList _inner;
        readonly IBindingList _binding;
        int _count;
        bool _adding;
        PendingItem _pending;
        PropertyDescriptorCollection _props;

        public GridList(IList inner)
        {
            _inner = inner;
            _binding = inner as IBindingList;
            _count = inner.Count;
            if (_binding != null) _binding.ListChanged += Inner_ListChanged;
        }

        public void Detach() { if (_binding != null) _binding.ListChanged -= Inner_ListChanged; }

        /// <summary>The data source's item of the row typed into the new row and not yet committed, else null.</summary>
        public object Pending { get { return _pending?.Item; } }

        /// <summary>Starts a new item of the data source (the row typed into the grid's new row); null when the list takes none.</summary>
        public object BeginNew()
        {
            if (_binding == null || !_binding.AllowNew) return null;
            _adding = true;
            try { var item = _binding.AddNew(); if (_pending == null || _pending.Item != item) _pending = new PendingItem(item); }
            finally { _adding = false; }
            return _pending.Item;
        }

        /// <summary>Writes the new item to the data source (true) or drops it (false).</summary>
        public void EndNew(bool commit)
        {
            var p = _pending;
            if (p == null) return;
            _pending = null;
            var ed = p.Item as IEditableObject;
            if (ed == null) return;
            if (commit) ed.EndEdit(); else ed.CancelEdit();
        }

        public static object Unwrap(object item) { var p = item as PendingItem; return p != null ? p.Item : item; }
        object Wrap(object item) { return _pending != null && item != null && ReferenceEquals(item, _pending.Item) ? _pending : item; }

        void Inner_ListChanged(object sender, ListChangedEventArgs e)
        {
            var t = e.ListChangedType;
            if (_adding && t == ListChangedType.ItemAdded && e.NewIndex >= 0 && e.NewIndex < _inner.Count) _pending = new PendingItem(_inner[e.NewIndex]);
            if (t == ListChangedType.ItemAdded && _inner.Count == _count) e = new ListChangedEventArgs(ListChangedType.ItemChanged, e.NewIndex);
            if (t == ListChangedType.PropertyDescriptorAdded || t == ListChangedType.PropertyDescriptorDeleted || t == ListChangedType.PropertyDescriptorChanged) _props = null;
            _count = _inner.Count;
            ListChanged?.Invoke(this, e);
        }

        // ----- ITypedList -----
        public PropertyDescriptorCollection GetItemProperties(PropertyDescriptor[] listAccessors)
        {
            if (_props != null) return _props;
            var inner = Binding.Properties(_inner);
            var list = new PropertyDescriptor[inner.Count];
            for (int i = 0; i < inner.Count; i++) list[i] = new ItemProperty(inner[i]);
            return _props = new PropertyDescriptorCollection(list);
        }
        public string GetListName(PropertyDescriptor[] listAccessors) { return (_inner as ITypedList)?.GetListName(null) ?? ""; }

        // ----- IBindingList -----
        public event ListChangedEventHandler ListChanged;
        public object AddNew() { BeginNew(); return _pending; }
        public bool AllowNew { get { return _binding != null && _binding.AllowNew; } }
        public bool AllowEdit { get { return _binding == null || _binding.AllowEdit; } }
        public bool AllowRemove { get { return _binding != null ? _binding.AllowRemove : !_inner.IsFixedSize && !_inner.IsReadOnly; } }
        public bool SupportsChangeNotification { get { return _binding != null; } }
        public bool SupportsSearching { get { return _binding != null && _binding.SupportsSearching; } }
        public bool SupportsSorting { get { return _binding != null && _binding.SupportsSorting; } }
        public bool IsSorted { get { return _binding != null && _binding.IsSorted; } }
        public PropertyDescriptor SortProperty { get { return _binding?.SortProperty; } }
        public ListSortDirection SortDirection { get { return _binding != null ? _binding.SortDirection : ListSortDirection.Ascending; } }
        public void AddIndex(PropertyDescriptor property) { _binding?.AddIndex(Inner(property)); }
        public void ApplySort(PropertyDescriptor property, ListSortDirection direction) { _binding?.ApplySort(Inner(property), direction); }
        public int Find(PropertyDescriptor property, object key) { return _binding != null ? _binding.Find(Inner(property), key) : -1; }
        public void RemoveIndex(PropertyDescriptor property) { _binding?.RemoveIndex(Inner(property)); }
        public void RemoveSort() { _binding?.RemoveSort(); }
        static PropertyDescriptor Inner(PropertyDescriptor p) { var ip = p as ItemProperty; return ip != null ? ip.InnerProperty : p; }

        // ----- IList -----
        public object this[int index] { get { return Wrap(_inner[index]); } set { _inner[index] = Unwrap(value); } }
        public bool IsReadOnly { get { return _inner.IsReadOnly; } }
        public bool IsFixedSize { get { return _inner.IsFixedSize; } }
        public int Count { get { return _inner.Count; } }
        public object SyncRoot { get { return _inner.SyncRoot; } }
        public bool IsSynchronized { get { return _inner.IsSynchronized; } }
        public int Add(object value) { return _inner.Add(Unwrap(value)); }
        public void Clear() { _inner.Clear(); }
        public bool Contains(object value) { return _inner.Contains(Unwrap(value)); }
        public int IndexOf(object value) { return _inner.IndexOf(Unwrap(value)); }
        public void Insert(int index, object value) { _inner.Insert(index, Unwrap(value)); }
        public void Remove(object value) { _inner.Remove(Unwrap(value)); }
        public void RemoveAt(int index) { _inner.RemoveAt(index); }
        public void CopyTo(Array array, int index) { for (int i = 0; i < Count; i++) array.SetValue(this[i], index + i); }
        public IEnumerator GetEnumerator() { for (int i = 0; i < Count; i++) yield return this[i]; }

        /// <summary>The new row's item as the DataGridView holds it: no IEditableObject, so that only the grid ends its edit.</summary>
        sealed class PendingItem
        {
            public readonly object Item;
            public PendingItem(object item) { Item = item; }
            public override string ToString() { return Convert.ToString(Item); }
        }

        /// <summary>A field of the data source's items, read and written on the item a row wraps.</summary>
        sealed class ItemProperty : PropertyDescriptor
        {
            public readonly PropertyDescriptor InnerProperty;
            public ItemProperty(PropertyDescriptor inner) : base(inner) { InnerProperty = inner; }
            public override Type ComponentType { get { return InnerProperty.ComponentType; } }
            public override Type PropertyType { get { return InnerProperty.PropertyType; } }
            public override bool IsReadOnly { get { return InnerProperty.IsReadOnly; } }
            public override bool CanResetValue(object component) { return InnerProperty.CanResetValue(Unwrap(component)); }
            public override object GetValue(object component) { return InnerProperty.GetValue(Unwrap(component)); }
            public override void ResetValue(object component) { InnerProperty.ResetValue(Unwrap(component)); }
            public override bool ShouldSerializeValue(object component) { return InnerProperty.ShouldSerializeValue(Unwrap(component)); }
            public override void SetValue(object component, object value) { InnerProperty.SetValue(Unwrap(component), value); }
        }
    }
}
