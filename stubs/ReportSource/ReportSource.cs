// Stand-in for the outside hardware-monitoring library (a device SDK) that DocumentBuilder reads.
// Only the members DocumentBuilder calls. It answers from this machine's own figures: one processor
// block named from /proc/cpuinfo, the logical processors (Environment.ProcessorCount) as its segments
// and as clock elements (cpu MHz) on one page, the memory size in MB from /proc/meminfo. Every other
// figure is the library's undefined marker (UndefinedInt, UndefinedFloat), an empty text, false or a
// count of 0.
using System;
using System.Globalization;
using System.IO;
using System.Linq;

public class ReportSource
{
	public const int UndefinedInt = -1;
	public const float UndefinedFloat = -1f;

	private bool open;
	private string model = string.Empty;
	private float[] clocks = new float[0];
	private int memory = UndefinedInt;

	// open, options, refresh, stop sensors, release
	public void aq() { this.open = true; this.n(); }
	public void a(string path, string name, int flags) { }
	public void n()
	{
		if (!this.open) return;
		string[] cpu = Read("/proc/cpuinfo");
		this.model = Field(cpu, "model name").FirstOrDefault() ?? string.Empty;
		this.clocks = Field(cpu, "cpu MHz").Select(v => float.Parse(v, CultureInfo.InvariantCulture)).ToArray();
		string total = Field(Read("/proc/meminfo"), "MemTotal").FirstOrDefault();
		this.memory = total == null ? UndefinedInt : (int)(long.Parse(total.Split(' ')[0]) / 1024);
	}
	public void d() { this.clocks = new float[0]; }
	public void b() { this.open = false; }

	private static string[] Read(string path) => File.Exists(path) ? File.ReadAllLines(path) : new string[0];
	private static System.Collections.Generic.IEnumerable<string> Field(string[] lines, string name) =>
		lines.Where(l => l.Split(':')[0].Trim() == name).Select(l => l.Substring(l.IndexOf(':') + 1).Trim());
	private float Clock(int index) => index < this.clocks.Length ? this.clocks[index] : UndefinedFloat;

	// defined-value checks
	public bool IsDefined(float value) => value != UndefinedFloat;
	public bool IsDefined(int value) => value != UndefinedInt;

	// pages of sensors: one page (orientation 1) per processor block, elements of type 1 = processor clocks
	public int c() => this.o();
	public void a(ref int pages) { pages = this.c(); }
	public string d(int page) => this.model;
	public int ap(int page) => 1;
	public int ar(int page) => UndefinedInt;
	public int k(int page, int type) => type == 1 ? this.aj(page) : 0;
	public bool a(int page, int index, int type, ref string name, ref int id, ref float value, ref float min, ref float max)
	{
		if (type != 1 || index >= this.aj(page)) return false;
		name = "cpu" + index;
		id = UndefinedInt;
		value = this.Clock(index);
		min = max = UndefinedFloat;
		return true;
	}

	// processor blocks
	public int o() => this.open ? 1 : 0;
	public string i(int block) => this.model;
	public int aj(int block) => this.open ? Environment.ProcessorCount : 0;
	public double e(int block, int segment) => this.Clock(segment);
	public double f(int block) => this.Clock(0);
	public int f(int block, int segment) => UndefinedInt;
	public double a() => UndefinedFloat;
	public float ag(int block) => UndefinedFloat;
	public string aa(int block) => string.Empty;
	public string l(int block) => string.Empty;
	public string al(int block) => string.Empty;
	public string ak(int block) => string.Empty;
	public string af(int block) => string.Empty;
	public int t(int block) => UndefinedInt;
	public int x(int block) => UndefinedInt;
	public int ao(int block) => UndefinedInt;
	public int ah(int block) => UndefinedInt;
	public int u(int block) => UndefinedInt;
	public int ai(int block) => UndefinedInt;
	public long s(int block) => UndefinedInt;
	public long k(int block) => UndefinedInt;
	public string b(int version, ref int major, ref int minor) => string.Empty;
	public bool i(int block, int feature) => false;
	public int c(int block) => 0;
	public void a(int block, int level, int kind, ref int size, ref int count) { }
	public void b(int block, int level, int kind, ref int ways, ref int line) { }
	public void a(int block, out bool first, out bool second) { first = second = false; }
	public void b(int block, out bool first, out bool second) { first = second = false; }

	// board (header)
	public int aj() => UndefinedInt;
	public string ao() => string.Empty;
	public string u() => string.Empty;
	public string g() => string.Empty;
	public string p() => string.Empty;
	public string h() => string.Empty;
	public string af() => string.Empty;
	public string i() => string.Empty;
	public string al() => string.Empty;
	public string q() => string.Empty;
	public string am() => string.Empty;
	public string ag() => string.Empty;
	public void a(ref int version, ref int width) { version = width = UndefinedInt; }

	// memory (footer)
	public int v() => UndefinedInt;
	public int w() => this.open ? this.memory : UndefinedInt;
	public int l() => UndefinedInt;
	public double m() => UndefinedFloat;
	public double ab() => UndefinedFloat;
	public int j() => UndefinedInt;
	public int ak() => UndefinedInt;
	public int e() => UndefinedInt;
	public int ad() => UndefinedInt;
	public int r() => UndefinedInt;

	// memory modules (lines)
	public int ae() => 0;
	public int am(int line) => UndefinedInt;
	public string ae(int line) => string.Empty;
	public string ab(int line) => string.Empty;
	public string an(int line) => string.Empty;
	public int n(int line) => UndefinedInt;
	public string @as(int line) => string.Empty;
	public string h(int line) => string.Empty;
	public void c(int line, ref int first, ref int second) { }
	public float r(int line) => UndefinedFloat;
	public float e(int line) => UndefinedFloat;
	public float p(int line) => UndefinedFloat;
	public float ad(int line) => UndefinedFloat;
	public int y(int line) => 0;
	public void a(int line, int index, ref float clock, ref float count, ref float value) { }
	public int e(int line, ref int kind) => 0;
	public void a(int line, int index, ref float v1, ref float v2, ref float v3, ref float v4, ref float v5, ref float v6, ref float v7) { }
	public int c(int line, ref int kind) => 0;
	public void a(int line, int index, ref float v1, ref float v2, ref float v3, ref float v4, ref int n, ref float v5) { }
	public int j(int line, int index) => 0;
	public void a(int line, int index, int sub, ref float clock, ref float value) { }

	// graphics adapters (cells)
	public int f() => 0;
	public string ac(int cell) => string.Empty;
	public string o(int cell) => string.Empty;
	public float a(int cell) => UndefinedFloat;
	public bool d(int cell, ref int value) => false;
	public bool b(int cell, ref int mode) => false;
	public bool a(int cell, ref int value) => false;
	public bool a(int cell, ref int first, ref int second) => false;
	public int m(int cell) => 0;
	public string h(int cell, int index) => string.Empty;
	public float b(int cell, int index, int level) => UndefinedFloat;
	public float c(int cell, int index, int level) => UndefinedFloat;
	public int g(int cell) => UndefinedInt;
	public float d(int cell, int level) => UndefinedFloat;
	public int z(int cell) => UndefinedInt;
	public int aq(int cell) => UndefinedInt;
	public string k() => string.Empty;
	public string ap() => string.Empty;
}
