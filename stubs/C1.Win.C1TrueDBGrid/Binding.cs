// Part of the stand-in for the ComponentOne True DBGrid: finds the list and the item properties behind a DataSource
// (Mono's ListBindingHelper does not implement GetListItemProperties).
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;

namespace C1.Win.C1TrueDBGrid
{
    /// <summary>
    /// Finds the list behind a data source (a DataSet's named or first table's view, an
    /// IListSource's list, or the source itself) and its items' properties.
    /// </summary>
    internal static class Binding
    {
        public static IList List(object dataSource, string dataMember)
        {
            var ds = dataSource as DataSet;
            if (ds != null)
            {
                if (!string.IsNullOrEmpty(dataMember) && ds.Tables.Contains(dataMember)) return ds.Tables[dataMember].DefaultView;
                return ds.Tables.Count > 0 ? ds.Tables[0].DefaultView : null;
            }
            var src = dataSource as IListSource;
            if (src != null) return src.GetList();
            return dataSource as IList;
        }

        public static PropertyDescriptorCollection Properties(IList list)
        {
            if (list == null) return new PropertyDescriptorCollection(null);
            var typed = list as ITypedList;
            if (typed != null) return typed.GetItemProperties(null);
            if (list.Count > 0 && list[0] != null) return TypeDescriptor.GetProperties(list[0]);
            var item = list.GetType().GetProperty("Item", new[] { typeof(int) });
            return item != null && item.PropertyType != typeof(object) ? TypeDescriptor.GetProperties(item.PropertyType) : new PropertyDescriptorCollection(null);
        }
    }
}
