// Stand-in for netDxf (not served here): only the members that DorviNix DxfExportHelper calls,
// written from that caller. Save writes an ASCII DXF file in the R12 layout
// (HEADER, TABLES with LAYER, ENTITIES with TEXT and POLYLINE/VERTEX/SEQEND, EOF).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;
using netDxf.Entities;
using netDxf.Tables;

namespace netDxf
{
    public struct Vector2
    {
        public double X;
        public double Y;
        public Vector2(double x, double y) { X = x; Y = y; }
    }

    public class DxfDocument
    {
        public List<string> Comments { get; } = new List<string>();
        public LayerCollection Layers { get; } = new LayerCollection();
        public EntityCollection Entities { get; } = new EntityCollection();

        public DxfDocument()
        {
            Layers.Add(Layer.Default);
        }

        /// <summary>Writes the document as ASCII DXF; the stand-in writes ASCII also when binary is asked for.</summary>
        public bool Save(string file, bool isBinary)
        {
            var w = new DxfWriter();
            foreach (var c in Comments) w.Pair(999, c);
            w.Pair(0, "SECTION"); w.Pair(2, "HEADER");
            w.Pair(9, "$ACADVER"); w.Pair(1, "AC1009");
            w.Pair(9, "$INSUNITS"); w.Pair(70, 4);
            w.Pair(0, "ENDSEC");

            w.Pair(0, "SECTION"); w.Pair(2, "TABLES");
            w.Pair(0, "TABLE"); w.Pair(2, "LAYER"); w.Pair(70, Layers.Count);
            foreach (var l in Layers)
            {
                w.Pair(0, "LAYER"); w.Pair(2, l.Name); w.Pair(70, 0); w.Pair(62, 7); w.Pair(6, "CONTINUOUS");
            }
            w.Pair(0, "ENDTAB");
            w.Pair(0, "ENDSEC");

            w.Pair(0, "SECTION"); w.Pair(2, "ENTITIES");
            foreach (var e in Entities) e.Write(w);
            w.Pair(0, "ENDSEC");
            w.Pair(0, "EOF");

            File.WriteAllText(file, w.ToString(), Encoding.ASCII);
            return true;
        }
    }

    public class LayerCollection : List<Layer>
    {
        public new Layer Add(Layer item)
        {
            if (!Exists(l => string.Equals(l.Name, item.Name, StringComparison.OrdinalIgnoreCase))) base.Add(item);
            // A duplicate name leaves the list unchanged but still hands back the argument. netDxf
            // instead returns the layer it already holds under that name.
            return item;
        }
    }

    public class EntityCollection : List<EntityObject>
    {
        public new void Add(EntityObject item)
        {
            if (item.Layer == null) item.Layer = Layer.Default;
            // The entity's layer is not put into Layers, so Save's LAYER table lists only layers
            // added there directly. netDxf adds an entity's layer to the document's layer table
            // itself.
            base.Add(item);
        }
    }

    internal class DxfWriter
    {
        private readonly StringBuilder sb = new StringBuilder();
        public void Pair(int code, string value) { sb.Append(code.ToString(CultureInfo.InvariantCulture).PadLeft(3)).Append("\r\n").Append(value ?? "").Append("\r\n"); }
        public void Pair(int code, int value) { Pair(code, value.ToString(CultureInfo.InvariantCulture)); }
        public void Pair(int code, double value) { Pair(code, value.ToString("0.0###########", CultureInfo.InvariantCulture)); }
        public override string ToString() { return sb.ToString(); }
    }
}

namespace netDxf.Tables
{
    public class Layer
    {
        public static Layer Default => new Layer("0");
        public string Name { get; }
        public Layer(string name) { Name = name; }
    }
}

namespace netDxf.Entities
{
    public abstract class EntityObject
    {
        /// <summary>
        /// This stays null until the entity passes through EntityCollection.Add. netDxf gives each
        /// new entity the default layer and rejects null.
        /// </summary>
        public Layer Layer { get; set; }
        internal abstract void Write(DxfWriter w);
    }

    public enum TextAlignment
    {
        MiddleCenter,
        BaselineLeft
    }

    public class Text : EntityObject
    {
        public string Value { get; set; }
        public Vector2 Position { get; set; }
        public double Height { get; set; }
        public TextAlignment Alignment { get; set; } = TextAlignment.BaselineLeft;

        public Text(string text, Vector2 position, double height)
        {
            Value = text; Position = position; Height = height;
        }

        internal override void Write(DxfWriter w)
        {
            // horizontal (72) and vertical (73) justification of a DXF TEXT entity
            int h, v;
            switch (Alignment)
            {
                case TextAlignment.MiddleCenter: h = 1; v = 2; break;
                default: h = 0; v = 0; break;
            }
            w.Pair(0, "TEXT"); w.Pair(8, Layer.Name);
            w.Pair(10, Position.X); w.Pair(20, Position.Y); w.Pair(30, 0.0);
            w.Pair(40, Height); w.Pair(1, Value);
            if (h != 0 || v != 0)
            {
                w.Pair(72, h);
                w.Pair(11, Position.X); w.Pair(21, Position.Y); w.Pair(31, 0.0);
                w.Pair(73, v);
            }
        }
    }

    public class Polyline2DVertex
    {
        public Vector2 Position { get; set; }
        public double Bulge { get; set; }
        public Polyline2DVertex(double x, double y, double bulge)
        {
            Position = new Vector2(x, y); Bulge = bulge;
        }
    }

    public class Polyline2D : EntityObject
    {
        public List<Polyline2DVertex> Vertexes { get; }
        public bool IsClosed { get; set; }

        public Polyline2D(IEnumerable<Polyline2DVertex> vertexes, bool isClosed)
        {
            Vertexes = new List<Polyline2DVertex>(vertexes); IsClosed = isClosed;
        }

        internal override void Write(DxfWriter w)
        {
            w.Pair(0, "POLYLINE"); w.Pair(8, Layer.Name); w.Pair(66, 1);
            w.Pair(10, 0.0); w.Pair(20, 0.0); w.Pair(30, 0.0);
            w.Pair(70, IsClosed ? 1 : 0);
            foreach (var v in Vertexes)
            {
                w.Pair(0, "VERTEX"); w.Pair(8, Layer.Name);
                w.Pair(10, v.Position.X); w.Pair(20, v.Position.Y); w.Pair(30, 0.0);
                if (v.Bulge != 0) w.Pair(42, v.Bulge);
            }
            w.Pair(0, "SEQEND"); w.Pair(8, Layer.Name);
        }
    }
}
