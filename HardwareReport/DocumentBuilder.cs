/*
 * Turns the readings exposed by a ReportSource into an object model of pages, blocks, a heading, a
 * footer, lines and cells. Build must run first: it lays out the pages and their elements, which
 * Refresh later updates in place and links into block segments. Refresh reloads every other
 * section from the source and then raises Refreshed. Build, Refresh and Reset all lock the shared
 * syncRoot, and every section is rebuilt by assigning new arrays to the public fields.
 */
using System;
using System.Collections.Generic;

public class DocumentBuilder
{
	/// <summary>
	/// Raised at the end of each Refresh, after the lock has been released.
	/// </summary>
	public event EventHandler Refreshed;

	/// <summary>
	/// Every array starts empty, so the lookups and loops below see nothing rather than null before
	/// the first Build or Refresh.
	/// </summary>
	public DocumentBuilder()
	{
		this.Blocks = new Block[0];
		this.Header = new Heading();
		this.Footer = new Footer();
		this.Lines = new Line[0];
		this.Cells = new Cell[0];
		this.Pages = new Page[0];
		this.source = new ReportSource();
		this.syncRoot = new object();
	}

	/// <summary>
	/// Builds the page and element layout. Refresh only updates those elements and never adds or
	/// removes pages, so Build has to run before the first Refresh.
	/// </summary>
	public void Build()
	{
		lock (this.syncRoot)
		{
			this.source.aq();
			this.source.a(string.Empty, Module.Decrypt("PzelPzel4zYzl", 18), 65535);
			// Pages is only ever assigned here. FindElement, UpdateElements and the segment
			// linking in BuildBlocks all read it.
			this.BuildPages();
			this.source.a(ref this.PageNumber);
		}
	}

	/// <summary>
	/// Runs UpdateElements before BuildBlocks, so segments are linked to elements that already hold
	/// this refresh's values. Each Build step writes a fresh array into its public field and then
	/// fills it. Code that reads those fields without taking syncRoot can therefore see a section
	/// that is only half built.
	/// </summary>
	public void Refresh()
	{
		lock (this.syncRoot)
		{
			this.source.n();
			this.UpdateElements();
			this.BuildBlocks();
			this.BuildHeader();
			this.BuildFooter();
			this.BuildLines();
			this.BuildCells();
		}
		// Copying the delegate to a local stops a handler that unsubscribes between the null check
		// and the call from causing a NullReferenceException.
		EventHandler eventHandler = this.Refreshed;
		if (eventHandler != null)
		{
			eventHandler(this, EventArgs.Empty);
		}
	}

	public void Reset()
	{
		lock (this.syncRoot)
		{
			if (this.source != null)
			{
				this.source.d();
				this.source.b();
			}
		}
	}

	/// <summary>
	/// Returns the element at position number among elements of the given type, on the index-th
	/// page with the given orientation. Indexes are zero-based. Both lookups count only matching
	/// items, so with elements [b, a, b] and number 1 the second b is returned. The result is null
	/// when either the page or the element is missing.
	/// </summary>
	public Element FindElement(Orientation orientation, int index, ElementType type, int number)
	{
		Page page = this.FindPage(orientation, index);
		if (page != null)
		{
			int count = 0;
			foreach (Element element in page.GetElements())
			{
				if (element.GetElementType() == type)
				{
					if (count == number)
					{
						return element;
					}
					count++;
				}
			}
		}
		return null;
	}

	/// <summary>
	/// Positions are counted within Pages, not by source index. Pages that BuildPages skipped for
	/// having no elements are therefore not counted.
	/// </summary>
	private Page FindPage(Orientation orientation, int index)
	{
		int count = 0;
		foreach (Page page in this.Pages)
		{
			if (page.GetOrientation() == orientation)
			{
				if (count == index)
				{
					return page;
				}
				count++;
			}
		}
		return null;
	}

	/// <summary>
	/// Builds one Block per source entry i, filling scalar properties, features, segments, line
	/// items and flags from the matching source queries.
	/// </summary>
	private void BuildBlocks()
	{
		int count = this.source.o();
		this.Blocks = new Block[count];
		for (int i = 0; i < count; i++)
		{
			Block block = new Block();
			block.d(this.source.aa(i));
			block.c(this.source.l(i));
			block.SetName(this.source.i(i));
			block.e(this.source.al(i));
			float value = this.source.ag(i);
			if (this.source.IsDefined(value))
			{
				// Values under 0.1 are scaled by 1000 and given +0.5 before being stored. For
				// example, 0.045 becomes 45.5.
				if (value < 0.1f)
				{
					block.d(value * 1000f + 0.5f);
					block.f(Module.Decrypt("PzelPzel4zYzl", 15));
				}
				else
				{
					block.d(value);
					block.f(Module.Decrypt("PzelPzel4zYzl", 15));
				}
			}
			// The same variable is passed for both ref arguments, so only the last value the call
			// writes is kept, and that value is then discarded.
			int ignored = 0;
			block.b(this.source.b(16777472, ref ignored, ref ignored));
			block.a(this.source.t(i));
			block.b(this.source.x(i));
			block.g(this.source.ak(i));
			block.d(this.source.ao(i));
			block.c(this.source.ah(i));
			block.a(this.source.s(i));
			block.b(this.source.k(i));
			block.SetFeatures(this.GetFeatures(i));
			int segmentCount = this.source.aj(i);
			block.SetSegments(new Segment[segmentCount]);
			for (int j = 0; j < segmentCount; j++)
			{
				block.GetSegments()[j] = new Segment();
				// Rounds to one decimal place. For example, 3.14159 gives 31.4159 + 0.5 = 31.9159,
				// truncated to 31, which is 3.1. Truncation rounds correctly only for non-negative
				// values.
				block.GetSegments()[j].SetClock((float)((int)(this.source.e(i, j) * 10.0 + 0.5) / 10.0));
				block.GetSegments()[j].b(this.source.f(i, j));
				// Segment j takes the j-th element of type b on the i-th page of orientation b. If
				// no such element exists, the segment keeps no element.
				Element element = this.FindElement(Orientation.b, i, ElementType.b, j);
				if (element != null)
				{
					block.GetSegments()[j].SetElement(element);
				}
			}
			block.a((float)((int)(this.source.a() * 10.0 + 0.5)) / 10f);
			block.SetClock((float)((int)(this.source.f(i) * 10.0 + 0.5)) / 10f);
			this.BuildLineItems(block, i);
			block.e(this.source.u(i));
			bool first;
			bool second;
			// The same pair of out variables is reused for the second query. Each pair is copied
			// into the block before the next call overwrites it.
			this.source.a(i, out first, out second);
			block.a(first);
			block.d(second);
			this.source.b(i, out first, out second);
			block.c(first);
			block.b(second);
			block.i(this.source.af(i));
			block.f(this.source.ai(i));
			this.Blocks[i] = block;
		}
	}

	/// <summary>
	/// For each level from 1 up to the level count, queries kinds 1, 2, 4 and 3 in that order and
	/// maps them to LineKind a, b, c and d. An item is added only when the reported count is
	/// positive, so the list is ordered by level, then by that kind order.
	/// </summary>
	private void BuildLineItems(Block block, int index)
	{
		List<LineItem> list = new List<LineItem>();
		int levels = this.source.c(index);
		block.SetLevelCount(levels);
		int size = 0;
		int count = 0;
		int ways = 0;
		int lineSize = 0;
		for (int level = 1; level <= levels; level++)
		{
			// size, count, ways and lineSize are reused across every query rather than reset per
			// level or kind.
			this.source.a(index, level, 1, ref size, ref count);
			if (count > 0)
			{
				this.source.b(index, level, 1, ref ways, ref lineSize);
				LineItem item = new LineItem();
				item.SetSize(size);
				item.SetCount(count);
				item.SetLevel(level);
				item.SetWays(ways);
				item.SetLineSize(lineSize);
				item.SetKind(LineKind.a);
				list.Add(item);
			}
			this.source.a(index, level, 2, ref size, ref count);
			if (count > 0)
			{
				this.source.b(index, level, 2, ref ways, ref lineSize);
				LineItem item2 = new LineItem();
				item2.SetSize(size);
				item2.SetCount(count);
				item2.SetLevel(level);
				item2.SetWays(ways);
				item2.SetLineSize(lineSize);
				item2.SetKind(LineKind.b);
				list.Add(item2);
			}
			this.source.a(index, level, 4, ref size, ref count);
			if (count > 0)
			{
				this.source.b(index, level, 4, ref ways, ref lineSize);
				LineItem item3 = new LineItem();
				item3.SetSize(size);
				item3.SetCount(count);
				item3.SetLevel(level);
				item3.SetWays(ways);
				item3.SetLineSize(lineSize);
				item3.SetKind(LineKind.c);
				list.Add(item3);
			}
			this.source.a(index, level, 3, ref size, ref count);
			if (count > 0)
			{
				this.source.b(index, level, 3, ref ways, ref lineSize);
				LineItem item4 = new LineItem();
				item4.SetSize(size);
				item4.SetCount(count);
				item4.SetLevel(level);
				item4.SetWays(ways);
				item4.SetLineSize(lineSize);
				item4.SetKind(LineKind.d);
				list.Add(item4);
			}
		}
		block.SetLineItems(list.ToArray());
	}

	/// <summary>
	/// Collects one text per feature flag that the source reports as set for this block, in the
	/// order the flags are checked.
	/// </summary>
	private string[] GetFeatures(int index)
	{
		List<string> list = new List<string>();
		if (this.source.i(index, 2))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		if (this.source.i(index, 1))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		// Flags 4 and 3 are mutually exclusive here. Flag 3 is checked only when flag 4 is not
		// set, so at most one of the two adds an entry.
		if (this.source.i(index, 4))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		else if (this.source.i(index, 3))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		if (this.source.i(index, 5))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		if (this.source.i(index, 6))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		if (this.source.i(index, 7))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		if (this.source.i(index, 8))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl333zl", 9));
		}
		if (this.source.i(index, 9))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		if (this.source.i(index, 12))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		if (this.source.i(index, 13))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		if (this.source.i(index, 14))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		if (this.source.i(index, 16))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		if (this.source.i(index, 17))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		if (this.source.i(index, 18))
		{
			list.Add(Module.Decrypt("PzelPzel4zYzl", 9));
		}
		return list.ToArray();
	}

	/// <summary>
	/// Header is the same object across refreshes and its properties are overwritten in place.
	/// </summary>
	private void BuildHeader()
	{
		this.Header.m(this.source.aj());
		this.Header.j(this.source.ao());
		this.Header.c(this.source.u());
		this.Header.e(this.source.g());
		this.Header.k(this.source.p());
		this.Header.i(this.source.h());
		this.Header.f(this.source.af());
		this.Header.h(this.source.i());
		this.Header.g(this.source.al());
		this.Header.d(this.source.q());
		this.Header.a(this.source.am());
		this.Header.l(this.source.ag());
		try
		{
			int version = 0;
			int width = 0;
			this.source.a(ref version, ref width);
			// Versions 4 and 3 each get a fixed text. Any other value is appended as a number to a
			// base text.
			if (version == 4)
			{
				this.Header.SetVersion(Module.Decrypt("PzelPzel4zYzl", 4));
			}
			else if (version == 3)
			{
				this.Header.SetVersion(Module.Decrypt("PzelPzel4zYzl", 4));
			}
			else
			{
				this.Header.SetVersion(Module.Decrypt("PzelPzel4zYzl", 4) + version);
			}
			this.Header.SetWidth(width);
		}
		catch
		{
			this.Header.SetVersion(Module.Decrypt("PzelPzel4zYzl", 4));
		}
	}

	private void BuildFooter()
	{
		this.Footer.SetStatus(DocumentBuilder.GetStatusText(this.source.v()));
		this.Footer.SetMemorySize(this.source.w());
		this.Footer.g(this.source.l());
		// Rounded to one decimal place, with the same truncation scheme used for block clocks.
		this.Footer.b((float)((int)(this.source.m() * 10.0 + 0.5)) / 10f);
		this.Footer.a((float)((int)(this.source.ab() * 10.0 + 0.5)) / 10f);
		this.Footer.f(this.source.j());
		this.Footer.c(this.source.ak());
		this.Footer.e(this.source.e());
		this.Footer.b(this.source.ad());
		this.Footer.d(this.source.r());
	}

	/// <summary>
	/// Maps status codes 1 to 9 to text. Any other code, including 0 and negatives, gives an empty
	/// string.
	/// </summary>
	private static string GetStatusText(int status)
	{
		switch (status)
		{
		case 1:
			return Module.Decrypt("PzelPzel4zbl", 6);
		case 2:
			return Module.Decrypt("PzelPzel40slzl", 6);
		case 3:
			return Module.Decrypt("PzelPzel40I]{tzl", 6);
		case 4:
			return Module.Decrypt("PzelPzel4PzelPzel4zYzlzPzelPzel4zYzlzYzlzPzelPzel4zYzlzYzlzYzlzzYzllPpeeppemR", 6);
		case 5:
			return Module.Decrypt("PzelPzel4PzelPzel4zYzlzPzelPzel4zYzlzYzlzPzelPzel4zYzlzYzlzYzlzzYzl", 6);
		case 6:
			return Module.Decrypt("PzelPzel4PzelPzel4zYzlzPzelPzel4zYzlzYzlzPzelPzel4zYzlzYzlzYzlzzYzl", 6);
		case 7:
			return Module.Decrypt("PzelPzel4PzelPzel4zYzlzPzelPzel4zYzlzYzlzPzelPzel4zYzlzYzlzYzlzzYzl", 6);
		case 8:
			return Module.Decrypt("PzelPzel4PzelPzel4zYzlzPzelPzel4zYzlzYzlzPzelPzel4zYzlzYzlzYzlzzYzl", 6);
		case 9:
			return Module.Decrypt("PzelPzel4PzelPzel4zYzlzPzelPzel4zYzlzYzlzPzelPzel4zYzlzYzlzYzlzzYzl", 6);
		}
		return string.Empty;
	}

	private void BuildLines()
	{
		// Builds one Line per source entry. Each line's boxes come from the last of three box
		// sources that returned anything.
		this.Lines = new Line[this.source.ae()];
		for (int i = 0; i < this.Lines.Length; i++)
		{
			Line line = new Line();
			line.SetStatus(DocumentBuilder.GetStatusText(this.source.am(i)));
			line.a(this.source.ae(i));
			// Two source values are combined through a format string.
			line.ln(string.Format(Module.Decrypt("PzelPzel4zYzl", 2), this.source.ab(i), this.source.an(i)));
			line.a(this.source.n(i));
			line.d(this.source.@as(i));
			line.e(this.source.h(i));
			int first = 0;
			int second = 0;
			// The two ref values are applied in the reverse order from how they are returned:
			// second first, then first.
			this.source.c(i, ref first, ref second);
			line.b(second);
			line.ln(first);
			// The plain boxes are set first. A non-empty range result replaces them, and a
			// non-empty group result then replaces whatever is set. An empty result leaves the
			// previous boxes in place.
			line.SetBoxes(this.BuildBoxes(i));
			Line.Box[] boxes = this.BuildRangeBoxes(i);
			if (boxes.Length > 0)
			{
				line.SetBoxes(boxes);
			}
			boxes = this.BuildGroupBoxes(i);
			if (boxes.Length > 0)
			{
				line.SetBoxes(boxes);
			}
			this.Lines[i] = line;
		}
	}

	/// <summary>
	/// The four per-line rates are read once and then scaled by each entry's clock. Entries whose
	/// clock is undefined are skipped.
	/// </summary>
	private Line.Box[] BuildBoxes(int index)
	{
		float r = this.source.r(index);
		float e = this.source.e(index);
		float p = this.source.p(index);
		float ad = this.source.ad(index);
		int y = this.source.y(index);
		List<Line.Box> list = new List<Line.Box>();
		for (int n = 0; n < y; n++)
		{
			float clock = ReportSource.UndefinedFloat;
			float count = ReportSource.UndefinedFloat;
			float value = ReportSource.UndefinedFloat;
			this.source.a(index, n, ref clock, ref count, ref value);
			if (this.source.IsDefined(clock))
			{
				Line.Box box = new Line.Box();
				box.SetClock((int)clock);
				box.c((int)count);
				// Scales a per-thousand rate by the clock and rounds up. For example, a rate of 2
				// at clock 1600 gives 3.2, which becomes 4.
				box.a((int)Math.Ceiling(r * clock / 1000f));
				box.b((int)Math.Ceiling(e * clock / 1000f));
				box.g((int)Math.Ceiling(p * clock / 1000f));
				box.e((int)Math.Ceiling(ad * clock / 1000f));
				box.a(value);
				list.Add(box);
			}
		}
		return list.ToArray();
	}

	/// <summary>
	/// Like BuildBoxes, but each entry supplies its own rates. The second and third rate outputs
	/// are stored in swapped order relative to how they are returned. No value is set on these
	/// boxes.
	/// </summary>
	private Line.Box[] BuildRangeBoxes(int index)
	{
		int kind = 0;
		int count = this.source.e(index, ref kind);
		List<Line.Box> list = new List<Line.Box>();
		for (int j = 0; j < count; j++)
		{
			float clock = ReportSource.UndefinedFloat;
			float num4 = ReportSource.UndefinedFloat;
			float num5 = ReportSource.UndefinedFloat;
			float num6 = ReportSource.UndefinedFloat;
			float num7 = ReportSource.UndefinedFloat;
			float num8 = ReportSource.UndefinedFloat;
			float num9 = ReportSource.UndefinedFloat;
			this.source.a(index, j, ref clock, ref num4, ref num5, ref num6, ref num7, ref num8, ref num9);
			if (this.source.IsDefined(clock))
			{
				Line.Box box = new Line.Box();
				box.SetClock((int)clock);
				box.c((int)num4);
				box.a((int)Math.Ceiling(num5 * clock / 1000f));
				box.b((int)Math.Ceiling(num7 * clock / 1000f));
				box.g((int)Math.Ceiling(num6 * clock / 1000f));
				box.e((int)Math.Ceiling(num8 * clock / 1000f));
				list.Add(box);
			}
		}
		return list.ToArray();
	}

	/// <summary>
	/// The group's rates are fetched once per group j and applied to every entry k in it. The box
	/// count is the entry's position k, not a value read from the source.
	/// </summary>
	private Line.Box[] BuildGroupBoxes(int index)
	{
		int kind = 0;
		int count = this.source.c(index, ref kind);
		List<Line.Box> list = new List<Line.Box>();
		int num4 = ReportSource.UndefinedInt;
		float num5 = ReportSource.UndefinedFloat;
		float num6 = ReportSource.UndefinedFloat;
		float num7 = ReportSource.UndefinedFloat;
		float num8 = ReportSource.UndefinedFloat;
		float num9 = ReportSource.UndefinedFloat;
		for (int j = 0; j < count; j++)
		{
			this.source.a(index, j, ref num5, ref num7, ref num6, ref num9, ref num4, ref num8);
			// The entry count is queried again from the source on every pass of the inner loop.
			for (int k = 0; k < this.source.j(index, j); k++)
			{
				float clock = 0f;
				float value = ReportSource.UndefinedFloat;
				this.source.a(index, j, k, ref clock, ref value);
				if (this.source.IsDefined(clock))
				{
					Line.Box box = new Line.Box();
					box.SetClock((int)clock);
					box.c(k);
					box.a((int)Math.Ceiling(num5 * clock / 1000f));
					box.b((int)Math.Ceiling(num7 * clock / 1000f));
					box.e((int)Math.Ceiling(num8 * clock / 1000f));
					box.g((int)Math.Ceiling(num6 * clock / 1000f));
					box.a(num9);
					list.Add(box);
				}
			}
		}
		return list.ToArray();
	}

	/// <summary>
	/// Builds one Cell per source entry. Some setters are called twice with different source
	/// values, and the later call's value is the one that remains if they write the same property.
	/// </summary>
	private void BuildCells()
	{
		int count = this.source.f();
		this.Cells = new Cell[count];
		for (int i = 0; i < count; i++)
		{
			Cell cell = new Cell();
			cell.d(this.source.ac(i));
			cell.b(this.source.o(i));
			float value = this.source.a(i);
			// Values under 0.1 are scaled by 1000 and rounded to an integer before the text suffix
			// is added. For example, 0.0456 gives 45.6 + 0.5 = 46.1, which becomes 46. Larger
			// values keep their default ToString form.
			if (value < 0.1f)
			{
				cell.a(Convert.ToString((int)(value * 1000f + 0.5f)) + Module.Decrypt("PzelPzel4zYzl", 6));
			}
			else
			{
				cell.a(Convert.ToString(value) + Module.Decrypt("PzelPzel4zYzl", 6));
			}
			int num4 = 0;
			if (this.source.d(i, ref num4))
			{
				cell.a(num4);
			}
			cell.SetMode(this.GetModeText(i));
			int num5 = ReportSource.UndefinedInt;
			// Applied only when the query succeeds and the returned value is defined.
			if (this.source.a(i, ref num5))
			{
				if (this.source.IsDefined(num5))
				{
					cell.b(num5);
				}
			}
			cell.SetFragments(this.BuildFragments(i));
			cell.d(this.source.g(i));
			cell.c(this.source.d(i, 0));
			cell.b(this.source.d(i, 7));
			cell.a(this.source.d(i, 4));
			cell.f(this.source.z(i));
			cell.e(this.source.aq(i));
			cell.e(this.source.k());
			cell.f(this.source.ap());
			// The -1 starting values are never used, because the pair is applied only when the
			// query reports success.
			int first = -1;
			int second = -1;
			if (this.source.a(i, ref first, ref second))
			{
				cell.c(first);
				cell.g(second);
			}
			this.Cells[i] = cell;
		}
	}

	/// <summary>
	/// Unlike the other builders, no entry is skipped, so the array length always equals the source
	/// count.
	/// </summary>
	private Cell.Fragment[] BuildFragments(int index)
	{
		int count = this.source.m(index);
		Cell.Fragment[] fragments = new Cell.Fragment[count];
		for (int j = 0; j < count; j++)
		{
			Cell.Fragment fragment = new Cell.Fragment();
			fragment.a(this.source.h(index, j));
			fragment.f(this.source.b(index, j, 0));
			fragment.d(this.source.b(index, j, 7));
			fragment.a(this.source.b(index, j, 4));
			fragment.c(this.source.c(index, j, 0));
			fragment.b(this.source.c(index, j, 7));
			fragment.e(this.source.c(index, j, 4));
			fragments[j] = fragment;
		}
		return fragments;
	}

	/// <summary>
	/// Returns an empty string when the source reports no mode. Codes 1, 2, 3, 48, 64 and 80 each
	/// map to a fixed text. Any other code, for example 50, is inserted into a format string.
	/// </summary>
	private string GetModeText(int index)
	{
		int mode = ReportSource.UndefinedInt;
		if (!this.source.b(index, ref mode))
		{
			return string.Empty;
		}
		if (mode > 48)
		{
			if (mode == 64)
			{
				return Module.Decrypt("PzelPzel4zYzl", 1);
			}
			if (mode == 80)
			{
				return Module.Decrypt("PzelPzel4zYzl", 1);
			}
		}
		else
		{
			switch (mode)
			{
			case 1:
				return Module.Decrypt("PzelPzel4zYzl", 1);
			case 2:
				return Module.Decrypt("PzelPzel4zYzl", 1);
			case 3:
				return Module.Decrypt("PzelPzel4zYzl", 1);
			}
			if (mode == 48)
			{
				return Module.Decrypt("PzelPzel4zYzl", 1);
			}
		}
		return string.Format(Module.Decrypt("PzelPzel4zYzl0%pzl", 1), mode);
	}

	/// <summary>
	/// Updates only id, value, min and max of existing elements, so the element objects already
	/// linked into segments stay the same. When the source query fails, the element keeps its
	/// earlier values.
	/// </summary>
	private void UpdateElements()
	{
		foreach (Page page in this.Pages)
		{
			foreach (Element element in page.GetElements())
			{
				string name = string.Empty;
				int id = 0;
				float value = 0f;
				float min = 0f;
				float max = 0f;
				if (this.source.a(page.GetIndex(), element.GetIndex(), (int)element.GetElementType(), ref name, ref id, ref value, ref min, ref max))
				{
					element.SetId(id);
					element.SetValue(value);
					element.SetMin(min);
					element.SetMax(max);
				}
			}
		}
	}

	/// <summary>
	/// Elements are grouped by ElementType in enum declaration order. Within each type they are
	/// ordered by their per-type index i, which is the number FindElement counts and the index
	/// UpdateElements later queries with.
	/// </summary>
	private Element[] BuildElements(int pageIndex)
	{
		List<Element> list = new List<Element>();
		foreach (ElementType type in Enum.GetValues(typeof(ElementType)))
		{
			int count = this.source.k(pageIndex, (int)type);
			for (int i = 0; i < count; i++)
			{
				string name = string.Empty;
				int id = 0;
				float value = 0f;
				float min = 0f;
				float max = 0f;
				if (this.source.a(pageIndex, i, (int)type, ref name, ref id, ref value, ref min, ref max))
				{
					Element element = new Element();
					element.SetName(name);
					element.SetIndex(i);
					element.SetPageIndex(pageIndex);
					element.SetId(id);
					element.SetValue(value);
					element.SetMin(min);
					element.SetMax(max);
					element.SetType(type);
					list.Add(element);
				}
			}
		}
		return list.ToArray();
	}

	/// <summary>
	/// Pages with no elements are left out, but each kept page stores its source index. That is why
	/// UpdateElements queries by GetIndex rather than by array position.
	/// </summary>
	private void BuildPages()
	{
		List<Page> list = new List<Page>();
		int count = this.source.c();
		for (int i = 0; i < count; i++)
		{
			string name = this.source.d(i);
			int orientation = this.source.ap(i);
			int num3 = this.source.ar(i);
			Element[] elements = this.BuildElements(i);
			if (elements.Length > 0)
			{
				Page page = new Page();
				page.SetName(name);
				// The source's raw integer is cast to Orientation without checking that it is a
				// defined member.
				page.SetOrientation((Orientation)orientation);
				page.SetIndex(i);
				page.a(num3);
				page.SetElements(elements);
				list.Add(page);
			}
		}
		this.Pages = list.ToArray();
	}

	public Block[] Blocks;

	public Heading Header;

	public Footer Footer;

	public Line[] Lines;

	public Cell[] Cells;

	public Page[] Pages;

	/// <summary>
	/// Written by Build through a ref argument on the source.
	/// </summary>
	public int PageNumber;

	private readonly ReportSource source;

	/// <summary>
	/// Guards every Build, Refresh and Reset. Because it is public, outside code can take the same
	/// lock while reading the arrays so it does not see a section that is only half rebuilt.
	/// </summary>
	public readonly object syncRoot;
}
