// Example: the caller's part of the hardware report. Builds it, refreshes it, looks up an element,
// prints what came back, then resets the source.
using System;
using System.Linq;

static class Program
{
	static void Main()
	{
		DocumentBuilder report = new DocumentBuilder();
		// The handler is attached before Build and Refresh, so the Refresh below prints once, the
		// same single firing DocumentBuilderTests expects.
		report.Refreshed += (s, e) => Console.WriteLine("Refreshed fired");
		report.Build();
		report.Refresh();
		foreach (Block block in report.Blocks)
			Console.WriteLine("block {0}: {1} segments (processors), clock {2} MHz, segment clocks {3}",
				block.Name, block.Segments.Length, block.Clock, string.Join(" ", block.Segments.Select(x => x.Clock)));
		Console.WriteLine("memory: {0} MB", report.Footer.MemorySize);
		Console.WriteLine("lines: {0}, cells: {1}, pages: {2} (PageNumber {3})", report.Lines.Length, report.Cells.Length, report.Pages.Length, report.PageNumber);
		foreach (Page page in report.Pages)
			Console.WriteLine("page {0} '{1}' {2}: {3}", page.GetIndex(), page.Name, page.GetOrientation(),
				string.Join(", ", page.GetElements().Select(x => x.Name + "=" + x.Value)));
		// FindElement gives null when nothing matches, for example before Build or one past the
		// last element, so the next line prints none in that case.
		Element found = report.FindElement(Orientation.b, 0, ElementType.b, 0);
		Console.WriteLine("FindElement(b, 0, b, 0): {0}", found == null ? "none" : found.Name + " = " + found.Value);
		// After Reset the report keeps no blocks until Build runs again, so this prints 0 blocks,
		// the case ResetReleasesTheSourceUntilTheNextBuild checks.
		report.Reset();
		report.Refresh();
		Console.WriteLine("after Reset and Refresh: {0} blocks", report.Blocks.Length);
	}
}
