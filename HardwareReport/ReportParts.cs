// The parts of the report DocumentBuilder fills: each setter stores its value in a public field, so the
// report can be read back. A field set by a one-letter setter is named after that letter (plus the type
// where one letter takes several).
public enum Orientation { a, b }

/// <summary>
/// An unset ElementType field reads as a, the member with value 0, so Element.Type is a until
/// SetType runs.
/// </summary>
public enum ElementType { a, b }

/// <summary>
/// By the same default, LineItem.Kind reads as a until SetKind is called.
/// </summary>
public enum LineKind { a, b, c, d }

/// <summary>
/// Overloads share one letter, so the argument's compile-time type picks the field. For example,
/// a(5) fills AInt, a(5L) ALong, a(5f) AFloat and a(true) ABool, while the other three keep their
/// values. Features, Segments and LineItems stay null until their setters run.
/// </summary>
public class Block
{
	public string Name, BString, CString, DString, EString, FString, G, I;
	public int AInt, BInt, CInt, DInt, EInt, FInt, LevelCount;
	public long ALong, BLong;
	public float AFloat, Clock, DFloat;
	public bool ABool, BBool, CBool, DBool;
	public string[] Features;
	public Segment[] Segments;
	public LineItem[] LineItems;
	public void SetName(string v) { this.Name = v; }
	public void a(int v) { this.AInt = v; }
	public void a(long v) { this.ALong = v; }
	public void a(float v) { this.AFloat = v; }
	public void a(bool v) { this.ABool = v; }
	public void SetFeatures(string[] v) { this.Features = v; }
	public void SetSegments(Segment[] v) { this.Segments = v; }
	public void SetLineItems(LineItem[] v) { this.LineItems = v; }
	/// <summary>
	/// Returns the stored array itself, so changes made through it show in this Block; before
	/// SetSegments it returns null.
	/// </summary>
	public Segment[] GetSegments() { return this.Segments; }
	public void b(string v) { this.BString = v; }
	public void b(int v) { this.BInt = v; }
	public void b(long v) { this.BLong = v; }
	public void b(bool v) { this.BBool = v; }
	public void c(string v) { this.CString = v; }
	public void c(int v) { this.CInt = v; }
	public void SetClock(float v) { this.Clock = v; }
	public void c(bool v) { this.CBool = v; }
	public void d(string v) { this.DString = v; }
	public void d(int v) { this.DInt = v; }
	public void d(float v) { this.DFloat = v; }
	public void d(bool v) { this.DBool = v; }
	public void e(string v) { this.EString = v; }
	public void e(int v) { this.EInt = v; }
	public void f(string v) { this.FString = v; }
	public void f(int v) { this.FInt = v; }
	public void g(string v) { this.G = v; }
	public void SetLevelCount(int v) { this.LevelCount = v; }
	public void i(string v) { this.I = v; }
}

/// <summary>
/// Element holds a reference, so one Element can sit in several segments and in a Page, and a
/// change to it shows in all of them.
/// </summary>
public class Segment
{
	public float Clock;
	public int B;
	public Element Element;
	public void SetClock(float v) { this.Clock = v; }
	public void SetElement(Element v) { this.Element = v; }
	public void b(int v) { this.B = v; }
}

/// <summary>
/// The sizes are plain ints stored without any check; unset ones read 0.
/// </summary>
public class LineItem
{
	public int Level, Ways, LineSize, Count, Size;
	public LineKind Kind;
	public void SetLevel(int v) { this.Level = v; }
	public void SetKind(LineKind v) { this.Kind = v; }
	public void SetWays(int v) { this.Ways = v; }
	public void SetLineSize(int v) { this.LineSize = v; }
	public void SetCount(int v) { this.Count = v; }
	public void SetSize(int v) { this.Size = v; }
}

/// <summary>
/// Only m and SetWidth take numbers; every other setter takes a string, and fields not set stay
/// null.
/// </summary>
public class Heading
{
	public string AString, Version, C, D, E, F, G, H, I, J, K, L;
	public int Width, M;
	public void a(string v) { this.AString = v; }
	public void SetWidth(int v) { this.Width = v; }
	public void SetVersion(string v) { this.Version = v; }
	public void c(string v) { this.C = v; }
	public void d(string v) { this.D = v; }
	public void e(string v) { this.E = v; }
	public void f(string v) { this.F = v; }
	public void g(string v) { this.G = v; }
	public void h(string v) { this.H = v; }
	public void i(string v) { this.I = v; }
	public void j(string v) { this.J = v; }
	public void k(string v) { this.K = v; }
	public void l(string v) { this.L = v; }
	public void m(int v) { this.M = v; }
}

/// <summary>
/// b is overloaded: b(3) sets BInt and b(3f) sets BFloat, leaving the other field as it was.
/// </summary>
public class Footer
{
	public string Status;
	public int MemorySize, BInt, C, D, E, F, G;
	public float AFloat, BFloat;
	public void SetStatus(string v) { this.Status = v; }
	public void SetMemorySize(int v) { this.MemorySize = v; }
	public void a(float v) { this.AFloat = v; }
	public void b(int v) { this.BInt = v; }
	public void b(float v) { this.BFloat = v; }
	public void c(int v) { this.C = v; }
	public void d(int v) { this.D = v; }
	public void e(int v) { this.E = v; }
	public void f(int v) { this.F = v; }
	public void g(int v) { this.G = v; }
}

/// <summary>
/// ln("x") fills LnString and ln(7) fills LnInt; a splits the same way into AString and AInt.
/// </summary>
public class Line
{
	public string AString, Status, D, E, LnString;
	public int AInt, BInt, LnInt;
	public Box[] Boxes;
	public void a(string v) { this.AString = v; }
	public void a(int v) { this.AInt = v; }
	public void SetBoxes(Box[] v) { this.Boxes = v; }
	public void SetStatus(string v) { this.Status = v; }
	public void b(int v) { this.BInt = v; }
	public void d(string v) { this.D = v; }
	public void e(string v) { this.E = v; }
	public void ln(string v) { this.LnString = v; }
	public void ln(int v) { this.LnInt = v; }

	/// <summary>
	/// Box.Clock is an int, unlike the float Clock of Block and Segment, so a float cannot be
	/// passed to its SetClock without an explicit cast.
	/// </summary>
	public class Box
	{
		public int AInt, B, C, Clock, E, G;
		public float AFloat;
		public void a(int v) { this.AInt = v; }
		public void a(float v) { this.AFloat = v; }
		public void b(int v) { this.B = v; }
		public void c(int v) { this.C = v; }
		public void SetClock(int v) { this.Clock = v; }
		public void e(int v) { this.E = v; }
		public void g(int v) { this.G = v; }
	}
}

/// <summary>
/// a and b each have string, int and float overloads, and c has int and float ones, so a(2) and
/// a(2f) fill different fields.
/// </summary>
public class Cell
{
	public string AString, BString, Mode, DString, EString, FString;
	public int AInt, BInt, CInt, DInt, EInt, FInt, G;
	public float AFloat, BFloat, CFloat;
	public Fragment[] Fragments;
	public void a(string v) { this.AString = v; }
	public void a(int v) { this.AInt = v; }
	public void a(float v) { this.AFloat = v; }
	public void SetFragments(Fragment[] v) { this.Fragments = v; }
	public void b(string v) { this.BString = v; }
	public void b(int v) { this.BInt = v; }
	public void b(float v) { this.BFloat = v; }
	public void SetMode(string v) { this.Mode = v; }
	public void c(int v) { this.CInt = v; }
	public void c(float v) { this.CFloat = v; }
	public void d(string v) { this.DString = v; }
	public void d(int v) { this.DInt = v; }
	public void e(string v) { this.EString = v; }
	public void e(int v) { this.EInt = v; }
	public void f(string v) { this.FString = v; }
	public void f(int v) { this.FInt = v; }
	public void g(int v) { this.G = v; }

	/// <summary>
	/// Every setter except a(string) takes a float, so a(1) with an int argument converts to float
	/// and fills AFloat.
	/// </summary>
	public class Fragment
	{
		public string AString;
		public float AFloat, B, C, D, E, F;
		public void a(string v) { this.AString = v; }
		public void a(float v) { this.AFloat = v; }
		public void b(float v) { this.B = v; }
		public void c(float v) { this.C = v; }
		public void d(float v) { this.D = v; }
		public void e(float v) { this.E = v; }
		public void f(float v) { this.F = v; }
	}
}

/// <summary>
/// Index is not passed on to the Elements array; each Element's PageIndex has to be set separately
/// through SetPageIndex.
/// </summary>
public class Page
{
	public string Name;
	public int AInt, Index;
	public Orientation Orientation;
	public Element[] Elements;
	public void SetName(string v) { this.Name = v; }
	public void a(int v) { this.AInt = v; }
	public void SetOrientation(Orientation v) { this.Orientation = v; }
	public void SetElements(Element[] v) { this.Elements = v; }
	public void SetIndex(int v) { this.Index = v; }
	public int GetIndex() { return this.Index; }
	public Orientation GetOrientation() { return this.Orientation; }
	public Element[] GetElements() { return this.Elements; }
}

/// <summary>
/// Min, Max and Value are stored as given, with no check of their order against each other.
/// </summary>
public class Element
{
	public string Name;
	public int Id, Index, PageIndex;
	public float Max, Min, Value;
	public ElementType Type;
	public void SetName(string v) { this.Name = v; }
	public void SetId(int v) { this.Id = v; }
	public void SetMax(float v) { this.Max = v; }
	public void SetType(ElementType v) { this.Type = v; }
	public void SetIndex(int v) { this.Index = v; }
	public void SetMin(float v) { this.Min = v; }
	public void SetPageIndex(int v) { this.PageIndex = v; }
	public void SetValue(float v) { this.Value = v; }
	public int GetIndex() { return this.Index; }
	public ElementType GetElementType() { return this.Type; }
}
