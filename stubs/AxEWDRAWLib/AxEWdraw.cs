// Stand-in for AxEWDRAWLib.AxEWdraw, the wrapper of an ActiveX 3-D drawing control that cannot be
// had here (no COM). It keeps the drawing in memory, holds only the members Form1 calls, and draws
// each box's edges in one fixed isometric view: no textures, shading or view modes. Files are in
// its own plain text format, one entity a line.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace AxEWDRAWLib
{
    /// <summary>
    /// Keeps the drawing as a list of top-level entities, each either a box of eight corners or a
    /// named group of nested entities with an insertion point, with ids taken from one counter that
    /// only grows. Lookups by id search groups recursively, and moving, rotating and scaling all go
    /// through Transform, which maps every corner and insertion point of the found entity with one
    /// point function. Ids passed to AddIDToBuffer wait there until MakeGroup gathers the matching
    /// top-level entities and empties the buffer. Copy and file loading both pass through the
    /// tab-separated text writer and reader, so copies get fresh ids. Painting flattens groups into
    /// boxes, projects their corners and scales them to fit the control with a 10-pixel margin.
    /// </summary>
    public class AxEWdraw : Control, ISupportInitialize
    {
        class Ent
        {
            public int Id;
            public string Name, Texture = "";
            public double TextureAngle;
            public double[] Ins;           // a group's insertion point
            public List<double[]> Pts;     // a box's 8 corners
            public List<Ent> Members;      // a group's entities
        }

        readonly List<Ent> top = new List<Ent>();
        readonly List<int> buffer = new List<int>();
        int lastId;
        double textureAngle;

        /// <summary>
        /// Only stored and never read here, whereas AxHost applies a set OcxState to the hosted
        /// control.
        /// </summary>
        public AxHost.State OcxState { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        public void DeleteAll() { top.Clear(); Invalidate(); }

        public int Box(object[] point, double dx, double dy, double dz)
        {
            double[] p = P(point);
            var box = new Ent { Id = ++lastId, Pts = new List<double[]>() };
            for (int i = 0; i < 8; i++)
                box.Pts.Add(new[] { p[0] + (i & 1) * dx, p[1] + (i >> 1 & 1) * dy, p[2] + (i >> 2 & 1) * dz });
            return Add(box);
        }

        public void SetTextureAngle(double angle) { textureAngle = angle; }

        public void SetEntTexture(int ent, string file, params double[] mapping)
        {
            Ent e = Find(top, ent);
            if (e == null) return;
            e.Texture = file;
            e.TextureAngle = textureAngle;
        }

        public void AddIDToBuffer(int id) { buffer.Add(id); }

        public int MakeGroup(string name, object[] insPt)
        {
            var members = top.Where(e => buffer.Contains(e.Id)).ToList();
            buffer.Clear();
            if (members.Count == 0) return 0;
            top.RemoveAll(members.Contains);
            return Add(new Ent { Id = ++lastId, Name = name, Ins = P(insPt), Members = members });
        }

        public int MoveTo(int ent, object[] from, object[] to)
        {
            double[] a = P(from), b = P(to);
            return Transform(ent, p => new[] { p[0] + b[0] - a[0], p[1] + b[1] - a[1], p[2] + b[2] - a[2] });
        }

        // Turns right-handed about the axis through basePt (Rodrigues' rotation formula).
        public int Rotate(int ent, object[] basePt, object[] axis, double degrees)
        {
            double[] c = P(basePt), k = P(axis);
            double len = Math.Sqrt(k[0] * k[0] + k[1] * k[1] + k[2] * k[2]);
            double x = k[0] / len, y = k[1] / len, z = k[2] / len;
            double t = degrees * Math.PI / 180, cos = Math.Cos(t), sin = Math.Sin(t);
            return Transform(ent, p =>
            {
                double u = p[0] - c[0], v = p[1] - c[1], w = p[2] - c[2];
                double dot = (x * u + y * v + z * w) * (1 - cos);
                return new[]
                {
                    c[0] + u * cos + (y * w - z * v) * sin + x * dot,
                    c[1] + v * cos + (z * u - x * w) * sin + y * dot,
                    c[2] + w * cos + (x * v - y * u) * sin + z * dot,
                };
            });
        }

        public int scale(int ent, object[] basePt, double factor)
        {
            double[] c = P(basePt);
            return Transform(ent, p => new[] { c[0] + (p[0] - c[0]) * factor, c[1] + (p[1] - c[1]) * factor, c[2] + (p[2] - c[2]) * factor });
        }

        public int Copy(int ent, object[] from, object[] to)
        {
            Ent e = Find(top, ent);
            if (e == null) return 0;
            var copy = Read(new StringReader(Write(e))).Single();
            return MoveTo(Add(copy), from, to);
        }

        public void Delete(int ent) { Drop(top, e => e.Id == ent); }

        public void Explode(int group)
        {
            int i = top.FindIndex(e => e.Id == group && e.Members != null);
            if (i < 0) return;
            var members = top[i].Members;
            top.RemoveAt(i);
            top.InsertRange(i, members);
            Invalidate();
        }

        public void GetGroupInsPt(int group, ref double x, ref double y, ref double z)
        {
            Ent g = Find(top, group);
            if (g?.Members == null) return;
            x = g.Ins[0]; y = g.Ins[1]; z = g.Ins[2];
        }

        public bool IsGroup(int id) { return Find(top, id)?.Members != null; }

        public string GetGroupName(int id) { return Find(top, id)?.Name ?? ""; }

        public int GetEntSize() { return top.Count; }

        public int GetEntID(int i) { return i >= 1 && i <= top.Count ? top[i - 1].Id : 0; }

        public void WriteGroup(int group, string file)
        {
            Ent g = Find(top, group);
            if (g?.Members != null) File.WriteAllText(file, Write(g));
        }

        public int InsertGroupFromFile(string file, object[] point)
        {
            Ent g = Load(file)?.FirstOrDefault();
            if (g?.Members == null) return 0;
            return MoveTo(Add(g), g.Ins.Cast<object>().ToArray(), point);
        }

        public void DeleteGroupDefine(string name) { Drop(top, e => e.Members != null && e.Name == name); }

        public void SaveEwd(string file) { File.WriteAllText(file, string.Concat(top.Select(Write))); }

        public void OpenEwd(string file)
        {
            List<Ent> drawing = Load(file);
            if (drawing == null) return;
            top.Clear();
            top.AddRange(drawing);
            Invalidate();
        }

        public int RGBToIndex(int r, int g, int b) { return ColorTranslator.ToWin32(Color.FromArgb(r, g, b)); }

        public void SetBackGroundColor(int index) { BackColor = ColorTranslator.FromWin32(index); }

        public void SetViewCondition(int condition) { Invalidate(); }

        public void ZoomALL() { Invalidate(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var boxes = new List<List<double[]>>();
            Boxes(top, boxes);
            if (boxes.Count == 0) return;
            Func<double[], PointF> iso = p => new PointF((float)((p[0] + p[1]) * 0.866), (float)((p[0] - p[1]) * 0.5 - p[2]));
            var all = boxes.SelectMany(b => b).Select(iso).ToList();
            float left = all.Min(q => q.X), up = all.Min(q => q.Y);
            float fit = Math.Min((Width - 20) / Math.Max(all.Max(q => q.X) - left, 1), (Height - 20) / Math.Max(all.Max(q => q.Y) - up, 1));
            Func<double[], PointF> screen = p => { PointF q = iso(p); return new PointF(10 + (q.X - left) * fit, 10 + (q.Y - up) * fit); };
            foreach (var box in boxes)
                for (int i = 0; i < 8; i++)
                    foreach (int bit in new[] { 1, 2, 4 })
                        if ((i & bit) == 0) e.Graphics.DrawLine(Pens.Black, screen(box[i]), screen(box[i | bit]));
        }

        static void Boxes(List<Ent> list, List<List<double[]>> boxes)
        {
            foreach (Ent e in list)
                if (e.Members != null) Boxes(e.Members, boxes); else boxes.Add(e.Pts);
        }

        static double[] P(object[] point) { return point.Select(Convert.ToDouble).ToArray(); }

        int Add(Ent e)
        {
            top.Add(e);
            Invalidate();
            return e.Id;
        }

        static Ent Find(List<Ent> list, int id)
        {
            foreach (Ent e in list)
            {
                Ent found = e.Id == id ? e : e.Members == null ? null : Find(e.Members, id);
                if (found != null) return found;
            }
            return null;
        }

        void Drop(List<Ent> list, Predicate<Ent> match)
        {
            list.RemoveAll(match);
            foreach (Ent e in list) if (e.Members != null) Drop(e.Members, match);
            Invalidate();
        }

        int Transform(int ent, Func<double[], double[]> f)
        {
            Ent e = Find(top, ent);
            if (e == null) return 0;
            Apply(e, f);
            Invalidate();
            return ent;
        }

        static void Apply(Ent e, Func<double[], double[]> f)
        {
            if (e.Members == null) { e.Pts = e.Pts.Select(f).ToList(); return; }
            e.Ins = f(e.Ins);
            e.Members.ForEach(m => Apply(m, f));
        }

        // One line an entity, fields split by tabs: "box", texture, angle, then the 8 corners;
        // or "group", name, member count, insertion point, followed by the members' lines.
        static string Write(Ent e)
        {
            var fields = e.Members == null
                ? new[] { "box", e.Texture, N(e.TextureAngle) }.Concat(e.Pts.SelectMany(p => p).Select(N))
                : new[] { "group", e.Name, e.Members.Count.ToString(), N(e.Ins[0]), N(e.Ins[1]), N(e.Ins[2]) };
            return string.Join("\t", fields) + "\n" + string.Concat((e.Members ?? new List<Ent>()).Select(Write));
        }

        static string N(double d) { return d.ToString("R", CultureInfo.InvariantCulture); }

        // Null when the file is missing or unreadable.
        List<Ent> Load(string file)
        {
            try { using (var r = new StreamReader(file)) return Read(r); }
            catch (Exception) { return null; }
        }

        // Every entity read gets a new id.
        List<Ent> Read(TextReader r, int count = int.MaxValue)
        {
            var list = new List<Ent>();
            string line;
            while (list.Count < count && (line = r.ReadLine()) != null)
            {
                string[] f = line.Split('\t');
                double[] n = f.Skip(2).Select(s => double.Parse(s, CultureInfo.InvariantCulture)).ToArray();
                if (f[0] == "group")
                {
                    var members = Read(r, (int)n[0]);
                    if (members.Count < n[0]) throw new InvalidDataException(line);
                    list.Add(new Ent { Id = ++lastId, Name = f[1], Ins = n.Skip(1).ToArray(), Members = members });
                }
                else if (f[0] == "box")
                    list.Add(new Ent { Id = ++lastId, Texture = f[1], TextureAngle = n[0], Pts = Enumerable.Range(0, 8).Select(i => n.Skip(1 + 3 * i).Take(3).ToArray()).ToList() });
                else throw new InvalidDataException(line);
            }
            return list;
        }
    }
}
