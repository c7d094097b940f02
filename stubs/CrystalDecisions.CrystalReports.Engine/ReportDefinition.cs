// Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine): the report definition
// (sections and report objects). There is no .rpt layout, so a section or object is made the first time a caller
// names it and then keeps the settings it is given. An object is made as BlobFieldObject, the most derived of the
// kinds callers cast to (BlobFieldObject : FieldObject : ReportObject), so each of those casts holds.
using System;
using System.Collections.Generic;
using System.Drawing;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class ReportDefinition
    {
        private readonly ReportObjects _reportObjects = new ReportObjects();
        private readonly Sections _sections = new Sections();

        public ReportObjects ReportObjects { get { return _reportObjects; } }

        public Sections Sections { get { return _sections; } }
    }

    public class Sections
    {
        private readonly Dictionary<string, Section> _sections = new Dictionary<string, Section>(StringComparer.OrdinalIgnoreCase);

        public Section this[string sectionName]
        {
            get
            {
                Section s;
                if (!_sections.TryGetValue(sectionName, out s)) _sections[sectionName] = s = new Section(sectionName);
                return s;
            }
        }
    }

    public class Section
    {
        private readonly SectionFormat _sectionFormat = new SectionFormat();
        private readonly ReportObjects _reportObjects = new ReportObjects();

        internal Section(string name) { Name = name; }

        internal string Name { get; private set; }

        public SectionFormat SectionFormat { get { return _sectionFormat; } }

        public ReportObjects ReportObjects { get { return _reportObjects; } }
    }

    public class SectionFormat
    {
        public bool EnableSuppress { get; set; }
    }

    public class ReportObjects : IEnumerable<ReportObject>
    {
        private readonly Dictionary<string, ReportObject> _objects = new Dictionary<string, ReportObject>(StringComparer.OrdinalIgnoreCase);

        public ReportObject this[string objectName]
        {
            get
            {
                ReportObject o;
                if (!_objects.TryGetValue(objectName, out o)) _objects[objectName] = o = new BlobFieldObject(objectName);
                return o;
            }
        }

        public IEnumerator<ReportObject> GetEnumerator() { return _objects.Values.GetEnumerator(); }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public abstract class ReportObject
    {
        private readonly ObjectFormat _objectFormat = new ObjectFormat();

        protected ReportObject(string name) { Name = name; }

        internal string Name { get; private set; }

        public ObjectFormat ObjectFormat { get { return _objectFormat; } }

        public int Left { get; set; }

        public int Top { get; set; }

        public int Width { get; set; }

        public int Height { get; set; }
    }

    public class ObjectFormat
    {
        public bool EnableSuppress { get; set; }

        public Alignment HorizontalAlignment { get; set; }
    }

    /// <summary>A text of the layout; with no .rpt layout a report holds none.</summary>
    public class TextObject : ReportObject
    {
        internal TextObject(string name) : base(name) { }

        public string Text { get; set; }
    }

    public class FieldObject : ReportObject
    {
        internal FieldObject(string name) : base(name) { }

        internal Font Font { get; private set; }

        public void ApplyFont(Font font) { Font = font; }
    }

    public class BlobFieldObject : FieldObject
    {
        internal BlobFieldObject(string name) : base(name) { }
    }
}
