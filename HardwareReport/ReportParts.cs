// The parts of the report DocumentBuilder fills: each setter stores its value in a field named after it
// (the letter, plus the type where one letter takes several; arrays and enums after what they hold),
// so the report can be read back.
public enum Orientation { a, b }

public enum ElementType { a, b }

public enum LineKind { a, b, c, d }

public class Block
{
	public string AString, BString, CString, DString, EString, FString, G, I;
	public int AInt, BInt, CInt, DInt, EInt, FInt, H;
	public long ALong, BLong;
	public float AFloat, CFloat, DFloat;
	public bool ABool, BBool, CBool, DBool;
	public string[] Features;
	public Segment[] Segments;
	public LineItem[] LineItems;
	public void a(string v) { this.AString = v; }
	public void a(int v) { this.AInt = v; }
	public void a(long v) { this.ALong = v; }
	public void a(float v) { this.AFloat = v; }
	public void a(bool v) { this.ABool = v; }
	public void a(string[] v) { this.Features = v; }
	public void a(Segment[] v) { this.Segments = v; }
	public void a(LineItem[] v) { this.LineItems = v; }
	public Segment[] b() { return this.Segments; }
	public void b(string v) { this.BString = v; }
	public void b(int v) { this.BInt = v; }
	public void b(long v) { this.BLong = v; }
	public void b(bool v) { this.BBool = v; }
	public void c(string v) { this.CString = v; }
	public void c(int v) { this.CInt = v; }
	public void c(float v) { this.CFloat = v; }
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
	public void h(int v) { this.H = v; }
	public void i(string v) { this.I = v; }
}

public class Segment
{
	public float A;
	public int B;
	public Element Element;
	public void a(float v) { this.A = v; }
	public void a(Element v) { this.Element = v; }
	public void b(int v) { this.B = v; }
}

public class LineItem
{
	public int A, B, C, D, E;
	public LineKind Kind;
	public void a(int v) { this.A = v; }
	public void a(LineKind v) { this.Kind = v; }
	public void b(int v) { this.B = v; }
	public void c(int v) { this.C = v; }
	public void d(int v) { this.D = v; }
	public void e(int v) { this.E = v; }
}

public class Heading
{
	public string AString, B, C, D, E, F, G, H, I, J, K, L;
	public int AInt, M;
	public void a(string v) { this.AString = v; }
	public void a(int v) { this.AInt = v; }
	public void b(string v) { this.B = v; }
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

public class Footer
{
	public string AString;
	public int AInt, BInt, C, D, E, F, G;
	public float AFloat, BFloat;
	public void a(string v) { this.AString = v; }
	public void a(int v) { this.AInt = v; }
	public void a(float v) { this.AFloat = v; }
	public void b(int v) { this.BInt = v; }
	public void b(float v) { this.BFloat = v; }
	public void c(int v) { this.C = v; }
	public void d(int v) { this.D = v; }
	public void e(int v) { this.E = v; }
	public void f(int v) { this.F = v; }
	public void g(int v) { this.G = v; }
}

public class Line
{
	public string AString, BString, D, E, LnString;
	public int AInt, BInt, LnInt;
	public Box[] Boxes;
	public void a(string v) { this.AString = v; }
	public void a(int v) { this.AInt = v; }
	public void a(Box[] v) { this.Boxes = v; }
	public void b(string v) { this.BString = v; }
	public void b(int v) { this.BInt = v; }
	public void d(string v) { this.D = v; }
	public void e(string v) { this.E = v; }
	public void ln(string v) { this.LnString = v; }
	public void ln(int v) { this.LnInt = v; }

	public class Box
	{
		public int AInt, B, C, D, E, G;
		public float AFloat;
		public void a(int v) { this.AInt = v; }
		public void a(float v) { this.AFloat = v; }
		public void b(int v) { this.B = v; }
		public void c(int v) { this.C = v; }
		public void d(int v) { this.D = v; }
		public void e(int v) { this.E = v; }
		public void g(int v) { this.G = v; }
	}
}

public class Cell
{
	public string AString, BString, CString, DString, EString, FString;
	public int AInt, BInt, CInt, DInt, EInt, FInt, G;
	public float AFloat, BFloat, CFloat;
	public Fragment[] Fragments;
	public void a(string v) { this.AString = v; }
	public void a(int v) { this.AInt = v; }
	public void a(float v) { this.AFloat = v; }
	public void a(Fragment[] v) { this.Fragments = v; }
	public void b(string v) { this.BString = v; }
	public void b(int v) { this.BInt = v; }
	public void b(float v) { this.BFloat = v; }
	public void c(string v) { this.CString = v; }
	public void c(int v) { this.CInt = v; }
	public void c(float v) { this.CFloat = v; }
	public void d(string v) { this.DString = v; }
	public void d(int v) { this.DInt = v; }
	public void e(string v) { this.EString = v; }
	public void e(int v) { this.EInt = v; }
	public void f(string v) { this.FString = v; }
	public void f(int v) { this.FInt = v; }
	public void g(int v) { this.G = v; }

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

public class Page
{
	public string AString;
	public int AInt, B;
	public Orientation Orientation;
	public Element[] Elements;
	public void a(string v) { this.AString = v; }
	public void a(int v) { this.AInt = v; }
	public void a(Orientation v) { this.Orientation = v; }
	public void a(Element[] v) { this.Elements = v; }
	public void b(int v) { this.B = v; }
	public int a() { return this.B; }
	public Orientation c() { return this.Orientation; }
	public Element[] d() { return this.Elements; }
}

public class Element
{
	public string AString;
	public int AInt, BInt, CInt;
	public float AFloat, BFloat, CFloat;
	public ElementType Type;
	public void a(string v) { this.AString = v; }
	public void a(int v) { this.AInt = v; }
	public void a(float v) { this.AFloat = v; }
	public void a(ElementType v) { this.Type = v; }
	public void b(int v) { this.BInt = v; }
	public void b(float v) { this.BFloat = v; }
	public void c(int v) { this.CInt = v; }
	public void c(float v) { this.CFloat = v; }
	public int a() { return this.BInt; }
	public ElementType e() { return this.Type; }
}
